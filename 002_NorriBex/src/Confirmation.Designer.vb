<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Confirmation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Confirmation))
        Me.txtcars = New System.Windows.Forms.TextBox
        Me.lblCars = New System.Windows.Forms.Label
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.txtToTrack = New System.Windows.Forms.TextBox
        Me.txtToStation = New System.Windows.Forms.TextBox
        Me.txtFromTrack = New System.Windows.Forms.TextBox
        Me.txtFromStation = New System.Windows.Forms.TextBox
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.txtAction = New System.Windows.Forms.TextBox
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblToTrack = New System.Windows.Forms.Label
        Me.lblToStation = New System.Windows.Forms.Label
        Me.lblFromTrack = New System.Windows.Forms.Label
        Me.lblfromstation = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblaction = New System.Windows.Forms.Label
        Me.lblmessage = New System.Windows.Forms.Label
        Me.lbltrain = New System.Windows.Forms.Label
        Me.txttrainid = New System.Windows.Forms.TextBox
        Me.lblBadOrderCd = New System.Windows.Forms.Label
        Me.txtBadOrderCd = New System.Windows.Forms.TextBox
        Me.btnDate = New MIDERIXButton
        Me.btnAccept = New MIDERIXButton
        Me.btnCancel = New MIDERIXButton
        Me.SuspendLayout()
        '
        'txtcars
        '
        Me.txtcars.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtcars, "txtcars")
        Me.txtcars.Name = "txtcars"
        Me.txtcars.ReadOnly = True
        Me.txtcars.TabStop = False
        '
        'lblCars
        '
        resources.ApplyResources(Me.lblCars, "lblCars")
        Me.lblCars.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblCars.Name = "lblCars"
        '
        'txtLocation
        '
        Me.txtLocation.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtLocation, "txtLocation")
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.TabStop = False
        '
        'lblLocation
        '
        resources.ApplyResources(Me.lblLocation, "lblLocation")
        Me.lblLocation.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblLocation.Name = "lblLocation"
        '
        'txtTime
        '
        Me.txtTime.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtTime, "txtTime")
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.TabStop = False
        '
        'txtToTrack
        '
        Me.txtToTrack.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtToTrack, "txtToTrack")
        Me.txtToTrack.Name = "txtToTrack"
        Me.txtToTrack.ReadOnly = True
        Me.txtToTrack.TabStop = False
        '
        'txtToStation
        '
        Me.txtToStation.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtToStation, "txtToStation")
        Me.txtToStation.Name = "txtToStation"
        Me.txtToStation.ReadOnly = True
        Me.txtToStation.TabStop = False
        '
        'txtFromTrack
        '
        Me.txtFromTrack.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtFromTrack, "txtFromTrack")
        Me.txtFromTrack.Name = "txtFromTrack"
        Me.txtFromTrack.ReadOnly = True
        Me.txtFromTrack.TabStop = False
        '
        'txtFromStation
        '
        Me.txtFromStation.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtFromStation, "txtFromStation")
        Me.txtFromStation.Name = "txtFromStation"
        Me.txtFromStation.ReadOnly = True
        Me.txtFromStation.TabStop = False
        '
        'txtDate
        '
        Me.txtDate.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtDate, "txtDate")
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.TabStop = False
        '
        'txtAction
        '
        Me.txtAction.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtAction, "txtAction")
        Me.txtAction.Name = "txtAction"
        Me.txtAction.ReadOnly = True
        Me.txtAction.TabStop = False
        '
        'lblTime
        '
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblTime.Name = "lblTime"
        '
        'lblToTrack
        '
        resources.ApplyResources(Me.lblToTrack, "lblToTrack")
        Me.lblToTrack.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblToTrack.Name = "lblToTrack"
        '
        'lblToStation
        '
        resources.ApplyResources(Me.lblToStation, "lblToStation")
        Me.lblToStation.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblToStation.Name = "lblToStation"
        '
        'lblFromTrack
        '
        resources.ApplyResources(Me.lblFromTrack, "lblFromTrack")
        Me.lblFromTrack.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblFromTrack.Name = "lblFromTrack"
        '
        'lblfromstation
        '
        resources.ApplyResources(Me.lblfromstation, "lblfromstation")
        Me.lblfromstation.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblfromstation.Name = "lblfromstation"
        '
        'lblDate
        '
        resources.ApplyResources(Me.lblDate, "lblDate")
        Me.lblDate.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblDate.Name = "lblDate"
        '
        'lblaction
        '
        resources.ApplyResources(Me.lblaction, "lblaction")
        Me.lblaction.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblaction.Name = "lblaction"
        '
        'lblmessage
        '
        resources.ApplyResources(Me.lblmessage, "lblmessage")
        Me.lblmessage.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblmessage.Name = "lblmessage"
        '
        'lbltrain
        '
        resources.ApplyResources(Me.lbltrain, "lbltrain")
        Me.lbltrain.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lbltrain.Name = "lbltrain"
        '
        'txttrainid
        '
        Me.txttrainid.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txttrainid, "txttrainid")
        Me.txttrainid.Name = "txttrainid"
        Me.txttrainid.ReadOnly = True
        Me.txttrainid.TabStop = False
        '
        'lblBadOrderCd
        '
        resources.ApplyResources(Me.lblBadOrderCd, "lblBadOrderCd")
        Me.lblBadOrderCd.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        Me.lblBadOrderCd.Name = "lblBadOrderCd"
        '
        'txtBadOrderCd
        '
        Me.txtBadOrderCd.Font = Global.NorriBex.My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtBadOrderCd, "txtBadOrderCd")
        Me.txtBadOrderCd.Name = "txtBadOrderCd"
        Me.txtBadOrderCd.ReadOnly = True
        Me.txtBadOrderCd.TabStop = False
        '
        'btnDate
        '
        resources.ApplyResources(Me.btnDate, "btnDate")
        Me.btnDate.Name = "btnDate"
        Me.btnDate.UseVisualStyleBackColor = True
        '
        'btnAccept
        '
        resources.ApplyResources(Me.btnAccept, "btnAccept")
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Confirmation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtBadOrderCd)
        Me.Controls.Add(Me.lblBadOrderCd)
        Me.Controls.Add(Me.txttrainid)
        Me.Controls.Add(Me.lbltrain)
        Me.Controls.Add(Me.btnDate)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtcars)
        Me.Controls.Add(Me.lblCars)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.txtToTrack)
        Me.Controls.Add(Me.txtToStation)
        Me.Controls.Add(Me.txtFromTrack)
        Me.Controls.Add(Me.txtFromStation)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtAction)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.lblToTrack)
        Me.Controls.Add(Me.lblToStation)
        Me.Controls.Add(Me.lblFromTrack)
        Me.Controls.Add(Me.lblfromstation)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblaction)
        Me.Controls.Add(Me.lblmessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "Confirmation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblmessage As System.Windows.Forms.Label
    Friend WithEvents lblaction As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblfromstation As System.Windows.Forms.Label
    Friend WithEvents lblFromTrack As System.Windows.Forms.Label
    Friend WithEvents lblToStation As System.Windows.Forms.Label
    Friend WithEvents lblToTrack As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents txtAction As System.Windows.Forms.TextBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents txtFromStation As System.Windows.Forms.TextBox
    Friend WithEvents txtFromTrack As System.Windows.Forms.TextBox
    Friend WithEvents txtToStation As System.Windows.Forms.TextBox
    Friend WithEvents txtToTrack As System.Windows.Forms.TextBox
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents lblCars As System.Windows.Forms.Label
    Friend WithEvents txtcars As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As NorriBex.MIDERIXButton
    Friend WithEvents btnAccept As NorriBex.MIDERIXButton
    Friend WithEvents btnDate As NorriBex.MIDERIXButton
    Friend WithEvents lbltrain As System.Windows.Forms.Label
    Friend WithEvents txttrainid As System.Windows.Forms.TextBox
    Friend WithEvents lblBadOrderCd As System.Windows.Forms.Label
    Friend WithEvents txtBadOrderCd As System.Windows.Forms.TextBox
End Class
