' Declares the form's designer-managed half: the control fields, a few form-wide state values, a
' constructor that builds the controls, and disposal of the component container.
Option Explicit On
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Each control field is declared WithEvents so that handler methods can bind to its events
	''' through Handles clauses; every one of these fields stays Nothing until InitializeComponent
	''' assigns it.
	''' </summary>
	Friend WithEvents lblI2CData As System.Windows.Forms.Label
	Friend WithEvents btnReadI2CData As System.Windows.Forms.Button
	Friend WithEvents lblReadI2CBlock As System.Windows.Forms.Label
	Friend WithEvents btnUpdDisplay As System.Windows.Forms.Button
	Friend WithEvents chkboxScan As System.Windows.Forms.CheckBox
	Friend WithEvents btnScanInterval As System.Windows.Forms.Button
	Friend WithEvents lblScanInterval As System.Windows.Forms.Label
	Friend WithEvents btnTestMode As System.Windows.Forms.Button
	Friend WithEvents lblVersion As System.Windows.Forms.Label
	Friend WithEvents lblAddress As System.Windows.Forms.Label
	Friend WithEvents gbRWByte As System.Windows.Forms.GroupBox
	Friend WithEvents txtRByteResult As System.Windows.Forms.TextBox
	Friend WithEvents btnWriteByte As System.Windows.Forms.Button
	Friend WithEvents txtRBWriteData As System.Windows.Forms.TextBox
	Friend WithEvents btnRByte As System.Windows.Forms.Button
	Friend WithEvents txtRWByteAddress As System.Windows.Forms.TextBox
	Friend WithEvents lblCommStatus As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents btnLoadConfig As System.Windows.Forms.Button
	Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Options As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents VerifyWritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents gbLogging As System.Windows.Forms.GroupBox
	Friend WithEvents GBDataScanning As System.Windows.Forms.GroupBox
	Friend WithEvents lblAcquire As System.Windows.Forms.Label
	Friend WithEvents gbConfig As System.Windows.Forms.GroupBox
	Friend WithEvents lblLogging As System.Windows.Forms.Label
	Friend WithEvents btnSequence As System.Windows.Forms.Button
	Friend WithEvents tabSequence As System.Windows.Forms.TabPage
	Friend WithEvents btnEEtoanalog As System.Windows.Forms.Button
	Friend WithEvents gbEEWriteEEProm As System.Windows.Forms.GroupBox
	Friend WithEvents btnClrEEProm As System.Windows.Forms.Button
	Friend WithEvents lblWriteVoltage As System.Windows.Forms.Label
	Friend WithEvents seqStatusRich As System.Windows.Forms.RichTextBox
	Friend WithEvents lblSeqLog As System.Windows.Forms.Label
	Friend WithEvents btnSequenceHelp As System.Windows.Forms.Button
	Friend WithEvents SequenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStrip769x0Links As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SystemConnectionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents GBVTI As System.Windows.Forms.GroupBox
	Friend WithEvents lblADCGainUnits As System.Windows.Forms.Label
	Friend WithEvents lblADCGain As System.Windows.Forms.Label
	Friend WithEvents lblADCOffsetUnits As System.Windows.Forms.Label
	Friend WithEvents lblADCOffset As System.Windows.Forms.Label
	Friend WithEvents mTxtADCGain As System.Windows.Forms.MaskedTextBox
	Friend WithEvents txtADCOffset As System.Windows.Forms.TextBox
	Friend WithEvents ErrProvider As System.Windows.Forms.ErrorProvider
	Friend WithEvents lblCRCMode As System.Windows.Forms.Label
	Friend WithEvents lblCorrections As System.Windows.Forms.Label
	Friend WithEvents Restart As System.Windows.Forms.Button
	Friend WithEvents gbRestart As System.Windows.Forms.GroupBox
	Friend WithEvents lblRestart As System.Windows.Forms.Label
	Friend WithEvents lblTool As System.Windows.Forms.Label
	Friend WithEvents eeregisterValue As System.Windows.Forms.TextBox

#Region "Global Variable Declarations"
	''' <summary>
	''' dataIndex and bitIndex are Friend, so any code in the same assembly can read or change them;
	''' as Integers they start at 0 until something assigns them.
	''' </summary>
	Friend dataIndex As Integer
	Friend bitIndex As Integer
	''' <summary>
	''' Both flags are initialised to False explicitly, which matches the Boolean default, so they
	''' read False until other code sets them.
	''' </summary>
	Friend verifyWrites As Boolean = False
	Friend writingLogFile As Boolean = False
#End Region ' Global Variable Declarations

	''' <summary>
	''' The control fields are Nothing until InitializeComponent runs here, so nothing that touches
	''' a control may run before this call, such as a field initializer.
	''' </summary>
	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
	End Sub

	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The Try/Finally makes MyBase.Dispose run even if disposing the components container
		' throws, so the base Form still releases its own resources.
		Try
			' disposing is False on the finalizer path, where managed objects such as the
			' container may already have been finalized, so they are touched only when Dispose is
			' called explicitly.
			If disposing Then
				' components stays Nothing unless a container was assigned to it, so this check
				' avoids a NullReferenceException on forms with no non-visual components.
				If components IsNot Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			' Passing the same disposing flag lets the base Form apply the same split between
			' explicit disposal and finalization to its own resources.
			MyBase.Dispose(disposing)
		End Try
	End Sub
End Class
