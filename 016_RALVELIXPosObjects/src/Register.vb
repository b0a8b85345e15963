' Holds one register's settings: its id, number, description and two batch numbers, plus
' per-device fields for displays, card reader, scanner, check reader, cash drawers, printers,
' scale, signature capture and PIN pad. Every field is private, ID is the only member exposed, and
' the class holds no validation of its own.
Option Strict On
Option Explicit On
Imports System.ComponentModel

<Serializable()> _
Public Class Register

#Region " Register Properties "
    Private m_ID As Integer
    Private m_Number As Short
    Private m_Description As String
    Private m_ZZBatchNumber As Integer
    Private m_CurrentBatchNumber As Integer

    Public ReadOnly Property ID() As Integer
        Get
        End Get
    End Property
#End Region

#Region " Register Device Properties "
    ''' <summary>
    ''' Most devices follow the same layout of an enabled flag and a device name, and some add a
    ''' timeout or extra option.
    ''' </summary>
    Private m_NetDisplayEnabled As Boolean
    Private m_PoleDisplayEnabled As Boolean
    Private m_PoleDisplayName As String

    Private m_TouchScreenEnabled As Boolean
    Private m_MSREnabled As Boolean
    Private m_MSRName As String
    Private m_ScannerEnabled As Boolean
    Private m_ScannerName As String

    Private m_MICREnabled As Boolean
    Private m_MICRName As String
    Private m_MICRTimeout As Integer

    ''' <summary>
    ''' Cash drawers 1 and 2 use identical four-field groups: enabled flag, name, open timeout and
    ''' wait-for-close flag.
    ''' </summary>
    Private m_CashDrawer1Enabled As Boolean
    Private m_CashDrawer1Name As String
    Private m_CashDrawer1OpenTimeout As Integer
    Private m_CashDrawer1WaitForClose As Boolean

    Private m_CashDrawer2Enabled As Boolean
    Private m_CashDrawer2Name As String
    Private m_CashDrawer2OpenTimeout As Integer
    Private m_CashDrawer2WaitForClose As Boolean

    ''' <summary>
    ''' Printers have only a name each, with no enabled flag or timeout.
    ''' </summary>
    Private m_Printer1Name As String
    Private m_Printer2Name As String

    Private m_ScaleEnabled As Boolean
    Private m_ScaleName As String
    Private m_ScaleTimeout As Integer

    Private m_SignatureCaptureEnabled As Boolean
    Private m_SignatureCaptureName As String
    Private m_SignatureCaptureFormName As String

    Private m_PINPadEnabled As Boolean
    Private m_PINPadName As String
    Private m_PINPadSystem As String

#End Region

End Class
