Imports System.IO.Ports
Imports System.Threading
Imports System.ComponentModel
Imports Newtonsoft.Json.Linq

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are declared WithEvents, any Handles clause bound to them attaches to
    ''' whatever control is assigned to the field, and assigning a new control moves that binding to
    ''' it.
    ''' </summary>
    Friend WithEvents cbMITestVoltage As ComboBox
    Friend WithEvents cbMIFreq As ComboBox
    Friend WithEvents cbMIPrimary As ComboBox
    Friend WithEvents txbMIComponent As TextBox
    Friend WithEvents btExportTestResults As Button
    Friend WithEvents btAddComponent As Button
    Friend WithEvents cbMITolerance As ComboBox
    Friend WithEvents lbMITolerance As Label
    Friend WithEvents txbMIInputL As TextBox
    Friend WithEvents txbMIInputC As TextBox
    Friend WithEvents lbMIInputNewC As Label
    Friend WithEvents lbMIInputNewR As Label
    Friend WithEvents lbMIInputNewL As Label
    Friend WithEvents txbMIInputR As TextBox
    Friend WithEvents btMIPrevComp As Button
    Friend WithEvents btNewProfile As Button
    Friend WithEvents btHold As Button
    Friend WithEvents dgvLCRZ As DataGridView
    Friend WithEvents btStopTest As Button
    Friend WithEvents btStartStopRecording As Button
    Friend WithEvents btDeleteItem As Button
    Friend WithEvents btSaveProfile As Button
    Friend WithEvents txbMIStatus As TextBox
    Friend WithEvents cbMIRUnit As ComboBox
    Friend WithEvents cbMICUnit As ComboBox
    Friend WithEvents cbMILUnit As ComboBox
    Friend WithEvents btTestSelectedComp As Button
    Friend WithEvents lbDeviceModel As Label
    Friend WithEvents tlyMITestResults As TableLayoutPanel
    Friend WithEvents btClearTestResults As Button
    Friend WithEvents btTestAllComps As Button

    ''' <summary>
    ''' A UInteger field starts at zero until it is assigned, and as an unsigned type it cannot hold
    ''' a negative value.
    ''' </summary>
    Private msm_setup_flags As UInteger

    ''' <summary>
    ''' All three tables start as Nothing, so any member access before a DataTable is assigned to
    ''' them throws a NullReferenceException.
    ''' </summary>
    Private m_log_dataTable As DataTable
    Private m_sort_dataTable As DataTable
    Private m_mid_dataTable As DataTable

    ''' <summary>
    ''' Starts as Nothing, so code that draws or assigns it must allow for no image having been
    ''' loaded.
    ''' </summary>
    Private defaultImage As Image
    Private isUpdateLCR As Boolean
    Private currentProfileFileName As String

    ''' <summary>
    ''' Color is a structure, so this field is never Nothing; it starts as Color.Empty, whose
    ''' IsEmpty is True, and the Integer after it starts at zero.
    ''' </summary>
    Private GUI_ScreenBackground As Drawing.Color
    Private GUI_ScreenBackgroundTout As Integer

    Private m_cm As String
    Private m_freq As String
    ''' <summary>
    ''' Nullable so that a reading with no value stays distinct from a measured zero. Check HasValue
    ''' before reading Value, which throws when empty.
    ''' </summary>
    Private m_r As Nullable(Of Single)
    ''' <summary>
    ''' Like m_r, each of these starts with HasValue False until a reading is stored.
    ''' </summary>
    Private m_l As Nullable(Of Single)
    Private m_c As Nullable(Of Single)
    Private m_z As Nullable(Of Single)
    Private m_rs As Nullable(Of Single)
    Private m_rp As Nullable(Of Single)

    ''' <summary>
    ''' These also start empty, so a missing value stays separate from a stored zero.
    ''' </summary>
    Private m_d As Nullable(Of Single)
    Private m_q As Nullable(Of Single)
    Private m_theta As Nullable(Of Single)

    Private m_esr As Nullable(Of Single)
    Private m_dcr As Nullable(Of Single)
    Private m_unit As String
    ''' <summary>
    ''' Strings here start as Nothing, not an empty string, until first assigned.
    ''' </summary>
    Private m_passed As String
    Private m_ref_value_diff As String
    Private m_ref_unit As String
    Private m_ref_freq As String
    Private m_ref_mode As String
    Private m_ref_voltage As String
    Private m_ref_tol As String
    Private m_ref_designator As String

    ''' <summary>
    ''' Starts at zero, which is also a valid first row index, so a zero alone does not show that a
    ''' row has been chosen.
    ''' </summary>
    Private tableRowIndex As Integer

    Private GUI_Message As String
    Private GUI_Message_p As String
    Private GUI_Message_t As String

    Private mT As Boolean
    Private rT As Boolean
End Class
