' Declares the main window of a Windows Forms application, which is also its entry point, along
' with the controls, dialogs, Crystal Reports document and typed datasets the form works with.
' Main starts the message loop on the form's default instance. The constructor builds the
' controls, and Dispose releases them before the base form. The dataset and resource fields belong
' to each form instance.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Resources
Imports System.Globalization

Partial Public Class FormView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Windows Forms controls and common dialogs such as the open, save and font dialogs need a
    ''' single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' My.Forms.FormView creates the default instance on first access, and the application
        ' exits when that instance closes.
        Application.Run(My.Forms.FormView)
    End Sub

    ''' <summary>
    ''' InitializeComponent must run before anything uses the controls, because it creates the
    ''' objects assigned to the WithEvents fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is false when called from the finalizer, and managed components must not be
        ' touched then; the null check covers a form that never created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new control to a WithEvents field moves any Handles-clause handlers from the old
    ''' control to the new one.
    ''' </summary>
    Friend WithEvents tabPage6Btn As System.Windows.Forms.TabPage
    Friend WithEvents tBShowCurrRec As System.Windows.Forms.TextBox
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents fontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents btnPrintPreview As System.Windows.Forms.Button
    Friend WithEvents dataViewCartellini As System.Data.DataView
    Friend WithEvents openFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnSaveFile As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents treeViewPulsantiere As System.Windows.Forms.TreeView
    Friend WithEvents reportPulsantiere As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Friend WithEvents tabPage3Btn As System.Windows.Forms.TabPage
    Friend WithEvents tabPage1Btn As System.Windows.Forms.TabPage
    Friend WithEvents btnSaveInsert6 As System.Windows.Forms.Button
    Friend WithEvents btnSaveInsert3 As System.Windows.Forms.Button
    Friend WithEvents btnSaveInsert1 As System.Windows.Forms.Button
    Friend WithEvents tBFontDescr As System.Windows.Forms.TextBox
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents RBtnLeftAlign As System.Windows.Forms.RadioButton
    Friend WithEvents RBtnCenterAlign As System.Windows.Forms.RadioButton
    Friend WithEvents RBtnRightAlign As System.Windows.Forms.RadioButton
    Friend WithEvents TBCartellinoB6 As System.Windows.Forms.TextBox
    Friend WithEvents TBCartellinoC6 As System.Windows.Forms.TextBox
    Friend WithEvents TBCartellinoD6 As System.Windows.Forms.TextBox
    Friend WithEvents TBCartellinoE6 As System.Windows.Forms.TextBox
    Friend WithEvents TBCartellinoF6 As System.Windows.Forms.TextBox
    Friend WithEvents TBCartellinoA3 As System.Windows.Forms.TextBox
    Friend WithEvents TBCartellinoB3 As System.Windows.Forms.TextBox
    Friend WithEvents TBCartellinoC3 As System.Windows.Forms.TextBox
    Friend WithEvents TBCartellinoA1 As System.Windows.Forms.TextBox
    Friend WithEvents tabControl As System.Windows.Forms.TabControl
    Friend WithEvents ImageListTreeBtn As System.Windows.Forms.ImageList
    Friend WithEvents BtnNew As System.Windows.Forms.Button
    Friend WithEvents GBTreeNav As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Win32 GetScrollPos returns the position of the scroll box in the scroll bar of window hWnd
    ''' that nBar selects.
    ''' </summary>
    Declare Function GetScrollPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar As Integer) As Integer

    ''' <summary>
    ''' These datasets are created when the form is constructed, so each exists before Main shows
    ''' the form.
    ''' </summary>
    Public DatasetPulsantiere As New Pulsantiere
    Public DatasetCartellini As New Cartellini
    Public DatasetCartelliniQuadra As New CartelliniQuadra
    Public DatasetNomiRubrica As New DSTypedNames
    Dim moduleTypeStrings As New List(Of String)()

    Private FormResourceManager As ResourceManager
    Private FormCultureInfo As CultureInfo

End Class
