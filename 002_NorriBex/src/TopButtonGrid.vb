Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design

Public Class TopButtonGrid
    Inherits System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer
    Private _ucCurDGV As DataGridView

#Region "System Generated Component begin"
    ''' <summary>
    ''' This is the designer path. New() already sets the arrow image, and it is set again only when
    ''' a container is given.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
            Me.BackgroundImage = My.Resources.Resources.dblup_arrow
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center

        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        Me.BackgroundImage = My.Resources.Resources.dblup_arrow
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center

    End Sub
    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'TopButtonGrid
        '
        Me.SuspendLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

    ''' <summary>
    ''' This is the grid that Click scrolls to its first row. It stays Nothing until assigned.
    ''' </summary>
    Property ucCurDGV() As DataGridView
        Get
            Return _ucCurDGV
        End Get
        Set(ByVal Value As DataGridView)
            _ucCurDGV = Value
        End Set
    End Property

    Private Sub TopButtonGrid_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Any error is ignored, such as no grid assigned or a grid with no rows, so the click then
        ' does nothing.
        On Error Resume Next
        ScrollGridTo(_ucCurDGV, 0)
    End Sub

    ''' <summary>
    ''' Paint forces the font, the "Top" caption and a 95 by 60 size, so designer values for these
    ''' do not hold.
    ''' </summary>
    Private Sub TopButtonGrid_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Me.Font = My.Settings.buttonfont
        Me.Text = "Top"
        Me.Width = 95
        Me.Height = 60

    End Sub
End Class
