' Holds the form's shared state (status flags, an LCR interface and Excel connection created with
' the form, display colours, reference values, tolerance and threshold tables, and running record
' statistics), plus construction and disposal.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Dynamic
Imports System.Data.OleDb

Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    Private COM_ERR As Boolean = False
    Private LCR_UPDATE As Boolean = False
    Private STARTED As Boolean = False

    ' declare LCR measurement interface
    Dim lcr_if As New LCR_INTERFACE

    Dim excel_conn As New ExcelConnection()
    ''' <summary>
    ''' Starts as an empty JSON object rather than Nothing, so lookups made before any configuration
    ''' is loaded find no keys instead of failing.
    ''' </summary>
    Dim m_MIConfigs As JObject = New JObject()

    Dim GUI_ScrBg_INFO = Color.Orange
    Dim GUI_ScrBg_IDLE = Color.DimGray
    Dim GUI_ScrBg_PASS = Color.Green
    Dim GUI_ScrBg_FAIL = Color.Red

    Dim holdLoggingFlag As Boolean = False

    Dim m_filter_value1 As Single = 0
    Dim m_filter_value2 As Single = 0

    ' declare measurement dataset

    Dim m_value As Single = 0

    ' declare reference dataset
    Dim m_ref_value As Single = 0
    Dim m_ref_value_R As Single = 0
    Dim m_ref_value_L As Single = 0
    Dim m_ref_value_C As Single = 0

    Dim GET_Tolerance As Single() = {0.005, 0.01, 0.05, 0.1, 0.2, 0.3}                   '+/- 0.5% 1% 5% 10% 20% 30%
    ''' <summary>
    ''' Holds six entries, the same count as GET_Tolerance.
    ''' </summary>
    Dim GET_CON_TH As Single() = {100, 500, 1000, 10000, 100000, 1000000}

    Public isNewSortResult As Boolean = False

    Private isUpdateSortTable As Boolean = False

    Private m_reference As Single = 0
    Private mIcomponentIndex As Integer = -1
    Private doUpdateDataView As Boolean = False

    Private mcidTestFlag As Boolean = False
    Private mcidTestStatus As Byte = 0

    ' message variable
    Dim GUI_Message_timer As Integer = 0

    ' rec
    Dim GUI_Rec_Max As Single = 0
    Dim GUI_Rec_Min As Single = 0
    Dim GUI_Rec_Aver As Single = 0
    Dim GUI_Rec_Count As Integer = 0
    Dim GUI_Rec_Type As Integer = 0
    Private GUI_PassValue As String = ""

    ''' <summary>
    ''' InitializeComponent builds the designer controls, so it must run before anything touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose even if releasing components throws; when disposing
        ' is False, only base cleanup runs.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
