<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCKeyboard
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCKeyboard))
        Me.btnbksp = New NorriBex.MIDERIXButton
        Me.btn0 = New NorriBex.MIDERIXButton
        Me.btn9 = New NorriBex.MIDERIXButton
        Me.btn8 = New NorriBex.MIDERIXButton
        Me.btn7 = New NorriBex.MIDERIXButton
        Me.btn6 = New NorriBex.MIDERIXButton
        Me.btn5 = New NorriBex.MIDERIXButton
        Me.btn4 = New NorriBex.MIDERIXButton
        Me.btnshift2 = New NorriBex.MIDERIXButton
        Me.btnM = New NorriBex.MIDERIXButton
        Me.btnN = New NorriBex.MIDERIXButton
        Me.btnB = New NorriBex.MIDERIXButton
        Me.btnV = New NorriBex.MIDERIXButton
        Me.btnC = New NorriBex.MIDERIXButton
        Me.btnX = New NorriBex.MIDERIXButton
        Me.btnL = New NorriBex.MIDERIXButton
        Me.btnK = New NorriBex.MIDERIXButton
        Me.btnJ = New NorriBex.MIDERIXButton
        Me.btnH = New NorriBex.MIDERIXButton
        Me.btnG = New NorriBex.MIDERIXButton
        Me.btnF = New NorriBex.MIDERIXButton
        Me.btnD = New NorriBex.MIDERIXButton
        Me.btnS = New NorriBex.MIDERIXButton
        Me.btnP = New NorriBex.MIDERIXButton
        Me.btnO = New NorriBex.MIDERIXButton
        Me.btnI = New NorriBex.MIDERIXButton
        Me.btnU = New NorriBex.MIDERIXButton
        Me.btnY = New NorriBex.MIDERIXButton
        Me.btnT = New NorriBex.MIDERIXButton
        Me.btnR = New NorriBex.MIDERIXButton
        Me.btnE = New NorriBex.MIDERIXButton
        Me.btnW = New NorriBex.MIDERIXButton
        Me.btnZ = New NorriBex.MIDERIXButton
        Me.btna = New NorriBex.MIDERIXButton
        Me.btnShift = New NorriBex.MIDERIXButton
        Me.btnCapsLock = New NorriBex.MIDERIXButton
        Me.btnq = New NorriBex.MIDERIXButton
        Me.btn3 = New NorriBex.MIDERIXButton
        Me.btn2 = New NorriBex.MIDERIXButton
        Me.btn1 = New NorriBex.MIDERIXButton
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnbksp
        '
        resources.ApplyResources(Me.btnbksp, "btnbksp")
        Me.btnbksp.Name = "btnbksp"
        Me.btnbksp.UseVisualStyleBackColor = True
        '
        'btn0
        '
        resources.ApplyResources(Me.btn0, "btn0")
        Me.btn0.Name = "btn0"
        Me.btn0.UseVisualStyleBackColor = True
        '
        'btn9
        '
        resources.ApplyResources(Me.btn9, "btn9")
        Me.btn9.Name = "btn9"
        Me.btn9.UseVisualStyleBackColor = True
        '
        'btn8
        '
        resources.ApplyResources(Me.btn8, "btn8")
        Me.btn8.Name = "btn8"
        Me.btn8.UseVisualStyleBackColor = True
        '
        'btn7
        '
        resources.ApplyResources(Me.btn7, "btn7")
        Me.btn7.Name = "btn7"
        Me.btn7.UseVisualStyleBackColor = True
        '
        'btn6
        '
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.Name = "btn6"
        Me.btn6.UseVisualStyleBackColor = True
        '
        'btn5
        '
        resources.ApplyResources(Me.btn5, "btn5")
        Me.btn5.Name = "btn5"
        Me.btn5.UseVisualStyleBackColor = True
        '
        'btn4
        '
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.Name = "btn4"
        Me.btn4.UseVisualStyleBackColor = True
        '
        'btnshift2
        '
        resources.ApplyResources(Me.btnshift2, "btnshift2")
        Me.btnshift2.Name = "btnshift2"
        Me.btnshift2.UseVisualStyleBackColor = True
        '
        'btnM
        '
        resources.ApplyResources(Me.btnM, "btnM")
        Me.btnM.Name = "btnM"
        Me.btnM.UseVisualStyleBackColor = True
        '
        'btnN
        '
        resources.ApplyResources(Me.btnN, "btnN")
        Me.btnN.Name = "btnN"
        Me.btnN.UseVisualStyleBackColor = True
        '
        'btnB
        '
        resources.ApplyResources(Me.btnB, "btnB")
        Me.btnB.Name = "btnB"
        Me.btnB.UseVisualStyleBackColor = True
        '
        'btnV
        '
        resources.ApplyResources(Me.btnV, "btnV")
        Me.btnV.Name = "btnV"
        Me.btnV.UseVisualStyleBackColor = True
        '
        'btnC
        '
        resources.ApplyResources(Me.btnC, "btnC")
        Me.btnC.Name = "btnC"
        Me.btnC.UseVisualStyleBackColor = True
        '
        'btnX
        '
        resources.ApplyResources(Me.btnX, "btnX")
        Me.btnX.Name = "btnX"
        Me.btnX.UseVisualStyleBackColor = True
        '
        'btnL
        '
        resources.ApplyResources(Me.btnL, "btnL")
        Me.btnL.Name = "btnL"
        Me.btnL.UseVisualStyleBackColor = True
        '
        'btnK
        '
        resources.ApplyResources(Me.btnK, "btnK")
        Me.btnK.Name = "btnK"
        Me.btnK.UseVisualStyleBackColor = True
        '
        'btnJ
        '
        resources.ApplyResources(Me.btnJ, "btnJ")
        Me.btnJ.Name = "btnJ"
        Me.btnJ.UseVisualStyleBackColor = True
        '
        'btnH
        '
        resources.ApplyResources(Me.btnH, "btnH")
        Me.btnH.Name = "btnH"
        Me.btnH.UseVisualStyleBackColor = True
        '
        'btnG
        '
        resources.ApplyResources(Me.btnG, "btnG")
        Me.btnG.Name = "btnG"
        Me.btnG.UseVisualStyleBackColor = True
        '
        'btnF
        '
        resources.ApplyResources(Me.btnF, "btnF")
        Me.btnF.Name = "btnF"
        Me.btnF.UseVisualStyleBackColor = True
        '
        'btnD
        '
        resources.ApplyResources(Me.btnD, "btnD")
        Me.btnD.Name = "btnD"
        Me.btnD.UseVisualStyleBackColor = True
        '
        'btnS
        '
        resources.ApplyResources(Me.btnS, "btnS")
        Me.btnS.Name = "btnS"
        Me.btnS.UseVisualStyleBackColor = True
        '
        'btnP
        '
        resources.ApplyResources(Me.btnP, "btnP")
        Me.btnP.Name = "btnP"
        Me.btnP.UseVisualStyleBackColor = True
        '
        'btnO
        '
        resources.ApplyResources(Me.btnO, "btnO")
        Me.btnO.Name = "btnO"
        Me.btnO.UseVisualStyleBackColor = True
        '
        'btnI
        '
        resources.ApplyResources(Me.btnI, "btnI")
        Me.btnI.Name = "btnI"
        Me.btnI.UseVisualStyleBackColor = True
        '
        'btnU
        '
        resources.ApplyResources(Me.btnU, "btnU")
        Me.btnU.Name = "btnU"
        Me.btnU.UseVisualStyleBackColor = True
        '
        'btnY
        '
        resources.ApplyResources(Me.btnY, "btnY")
        Me.btnY.Name = "btnY"
        Me.btnY.UseVisualStyleBackColor = True
        '
        'btnT
        '
        resources.ApplyResources(Me.btnT, "btnT")
        Me.btnT.Name = "btnT"
        Me.btnT.UseVisualStyleBackColor = True
        '
        'btnR
        '
        resources.ApplyResources(Me.btnR, "btnR")
        Me.btnR.Name = "btnR"
        Me.btnR.UseVisualStyleBackColor = True
        '
        'btnE
        '
        resources.ApplyResources(Me.btnE, "btnE")
        Me.btnE.Name = "btnE"
        Me.btnE.UseVisualStyleBackColor = True
        '
        'btnW
        '
        resources.ApplyResources(Me.btnW, "btnW")
        Me.btnW.Name = "btnW"
        Me.btnW.UseVisualStyleBackColor = True
        '
        'btnZ
        '
        resources.ApplyResources(Me.btnZ, "btnZ")
        Me.btnZ.Name = "btnZ"
        Me.btnZ.UseVisualStyleBackColor = True
        '
        'btna
        '
        resources.ApplyResources(Me.btna, "btna")
        Me.btna.Name = "btna"
        Me.btna.UseVisualStyleBackColor = True
        '
        'btnShift
        '
        resources.ApplyResources(Me.btnShift, "btnShift")
        Me.btnShift.Name = "btnShift"
        Me.btnShift.UseVisualStyleBackColor = True
        '
        'btnCapsLock
        '
        resources.ApplyResources(Me.btnCapsLock, "btnCapsLock")
        Me.btnCapsLock.Name = "btnCapsLock"
        Me.btnCapsLock.UseVisualStyleBackColor = True
        '
        'btnq
        '
        resources.ApplyResources(Me.btnq, "btnq")
        Me.btnq.Name = "btnq"
        Me.btnq.UseVisualStyleBackColor = True
        '
        'btn3
        '
        resources.ApplyResources(Me.btn3, "btn3")
        Me.btn3.Name = "btn3"
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btn2
        '
        resources.ApplyResources(Me.btn2, "btn2")
        Me.btn2.Name = "btn2"
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn1
        '
        resources.ApplyResources(Me.btn1, "btn1")
        Me.btn1.Name = "btn1"
        Me.btn1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.TabStop = False
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.TabStop = False
        Me.Button4.UseVisualStyleBackColor = True
        '
        'UCKeyboard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnbksp)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btnshift2)
        Me.Controls.Add(Me.btnM)
        Me.Controls.Add(Me.btnN)
        Me.Controls.Add(Me.btnB)
        Me.Controls.Add(Me.btnV)
        Me.Controls.Add(Me.btnC)
        Me.Controls.Add(Me.btnX)
        Me.Controls.Add(Me.btnL)
        Me.Controls.Add(Me.btnK)
        Me.Controls.Add(Me.btnJ)
        Me.Controls.Add(Me.btnH)
        Me.Controls.Add(Me.btnG)
        Me.Controls.Add(Me.btnF)
        Me.Controls.Add(Me.btnD)
        Me.Controls.Add(Me.btnS)
        Me.Controls.Add(Me.btnP)
        Me.Controls.Add(Me.btnO)
        Me.Controls.Add(Me.btnI)
        Me.Controls.Add(Me.btnU)
        Me.Controls.Add(Me.btnY)
        Me.Controls.Add(Me.btnT)
        Me.Controls.Add(Me.btnR)
        Me.Controls.Add(Me.btnE)
        Me.Controls.Add(Me.btnW)
        Me.Controls.Add(Me.btnZ)
        Me.Controls.Add(Me.btna)
        Me.Controls.Add(Me.btnShift)
        Me.Controls.Add(Me.btnCapsLock)
        Me.Controls.Add(Me.btnq)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
        Me.Name = "UCKeyboard"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn1 As MIDERIXButton
    Friend WithEvents btn2 As MIDERIXButton
    Friend WithEvents btn3 As MIDERIXButton
    Friend WithEvents btnq As MIDERIXButton
    Friend WithEvents btnCapsLock As MIDERIXButton
    Friend WithEvents btnShift As MIDERIXButton
    Friend WithEvents btna As MIDERIXButton
    Friend WithEvents btnZ As MIDERIXButton
    Friend WithEvents btnW As MIDERIXButton
    Friend WithEvents btnE As MIDERIXButton
    Friend WithEvents btnR As MIDERIXButton
    Friend WithEvents btnT As MIDERIXButton
    Friend WithEvents btnY As MIDERIXButton
    Friend WithEvents btnU As MIDERIXButton
    Friend WithEvents btnI As MIDERIXButton
    Friend WithEvents btnO As MIDERIXButton
    Friend WithEvents btnP As MIDERIXButton
    Friend WithEvents btnS As MIDERIXButton
    Friend WithEvents btnD As MIDERIXButton
    Friend WithEvents btnF As MIDERIXButton
    Friend WithEvents btnG As MIDERIXButton
    Friend WithEvents btnH As MIDERIXButton
    Friend WithEvents btnJ As MIDERIXButton
    Friend WithEvents btnK As MIDERIXButton
    Friend WithEvents btnL As MIDERIXButton
    Friend WithEvents btnX As MIDERIXButton
    Friend WithEvents btnC As MIDERIXButton
    Friend WithEvents btnV As MIDERIXButton
    Friend WithEvents btnB As MIDERIXButton
    Friend WithEvents btnN As MIDERIXButton
    Friend WithEvents btnM As MIDERIXButton
    Friend WithEvents btnshift2 As MIDERIXButton
    Friend WithEvents btn4 As MIDERIXButton
    Friend WithEvents btn5 As MIDERIXButton
    Friend WithEvents btn6 As MIDERIXButton
    Friend WithEvents btn7 As MIDERIXButton
    Friend WithEvents btn8 As MIDERIXButton
    Friend WithEvents btn9 As MIDERIXButton
    Friend WithEvents btn0 As MIDERIXButton
    Friend WithEvents btnbksp As MIDERIXButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

End Class
