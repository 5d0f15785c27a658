' Declares the designer half of a settings form with text boxes for a ping address and period, an
' RTCP address and port, an APN, a username and a password, and buttons to restore defaults,
' clear, read, update and exit. It also holds the network state the rest of the class works with:
' a UDP socket with its pending receive and byte buffer, a TCP client socket, and local and remote
' endpoints for each.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFullParameters
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Only an explicit disposal releases the designer container; a finalizer call passes False
        ' and skips it, and components stays Nothing when the form has no designer components.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the form and its child controls are always released.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Control fields are Public WithEvents, so Handles clauses can bind their events and other
    ''' forms can read their text directly.
    ''' </summary>
    Public WithEvents TxtSam_PingIP As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_PingPeriod As System.Windows.Forms.TextBox
    Public WithEvents CmdDefault As System.Windows.Forms.Button
    Public WithEvents CmdClear As System.Windows.Forms.Button
    Public WithEvents CmdRead As System.Windows.Forms.Button
    Public WithEvents CmdUpdate As System.Windows.Forms.Button
    Public WithEvents TxtSam_RTCPPort As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_Username As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_Password As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_RTCPIP As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_APN As System.Windows.Forms.TextBox
    Public WithEvents CmdExit As System.Windows.Forms.Button
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label

    Dim cancelform As Boolean
    Dim timer50ms, timer100ms As ULong

    Dim PSDInbuff, PSDClonebuff As String
    Private Const READ_BUFFER_SIZE As Integer = 2000
    ''' <summary>
    ''' In VB the size is the upper bound, not the count, so this array holds 2001 bytes with
    ''' indexes 0 to 2000.
    ''' </summary>
    Dim readBuffer(READ_BUFFER_SIZE) As Byte
    Private UDPSocket As Socket
    Private UDPReceive As IAsyncResult  ' the receive pending on UDPSocket; UDPStreamReceiver posts the next one
    Public TCPClientSocket As Socket

    Dim RemoteUDPEndPoint As IPEndPoint
    Dim LocalUDPEndPoint As IPEndPoint

    Public RemoteTCPEndPoint As IPEndPoint
    Dim LocalTCPEndPoint As IPEndPoint


    ''' <summary>
    ''' Subscribers attach through AddHandler or a WithEvents field, and the signature follows
    ''' LineReceivedEventHandler.
    ''' </summary>
    Public Event LineReceived As LineReceivedEventHandler
End Class
