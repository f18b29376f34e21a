<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>  _
Partial Public Class frmMain

    Friend WithEvents cmdScan As System.Windows.Forms.Button
    Friend WithEvents lblTemp As System.Windows.Forms.Label
    Friend WithEvents lblWeb As System.Windows.Forms.Label
    Friend WithEvents lblDown As System.Windows.Forms.Label
    Friend WithEvents lblOff As System.Windows.Forms.Label
    Friend WithEvents lblLog As System.Windows.Forms.Label
    Friend WithEvents lblRec As System.Windows.Forms.Label
    Friend WithEvents lblBin As System.Windows.Forms.Label
    Friend WithEvents lblCook As System.Windows.Forms.Label
    Friend WithEvents lblApp As System.Windows.Forms.Label

    ''' <summary>
    ''' The pictures are blank placeholders: NS boxes are green and NO boxes red.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub InitializeComponent()
        Me.cmdScan = New System.Windows.Forms.Button()
        Me.cmdLog = New System.Windows.Forms.Button()
        Me.lblDone = New System.Windows.Forms.Label()
        Me.progBar = New System.Windows.Forms.ProgressBar()
        Me.picWait = New System.Windows.Forms.PictureBox()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.lblTemp = New System.Windows.Forms.Label()
        Me.PicTempNS = New System.Windows.Forms.PictureBox()
        Me.picTempNo = New System.Windows.Forms.PictureBox()
        Me.lblWeb = New System.Windows.Forms.Label()
        Me.PicWebNS = New System.Windows.Forms.PictureBox()
        Me.PicWebNo = New System.Windows.Forms.PictureBox()
        Me.lblDown = New System.Windows.Forms.Label()
        Me.PicDownNS = New System.Windows.Forms.PictureBox()
        Me.picDownNO = New System.Windows.Forms.PictureBox()
        Me.lblOff = New System.Windows.Forms.Label()
        Me.picOffNS = New System.Windows.Forms.PictureBox()
        Me.picOffNO = New System.Windows.Forms.PictureBox()
        Me.lblLog = New System.Windows.Forms.Label()
        Me.picLogNS = New System.Windows.Forms.PictureBox()
        Me.picLogNO = New System.Windows.Forms.PictureBox()
        Me.lblRec = New System.Windows.Forms.Label()
        Me.picRecNS = New System.Windows.Forms.PictureBox()
        Me.picRecNO = New System.Windows.Forms.PictureBox()
        Me.lblBin = New System.Windows.Forms.Label()
        Me.picBinNS = New System.Windows.Forms.PictureBox()
        Me.picBinNO = New System.Windows.Forms.PictureBox()
        Me.lblCook = New System.Windows.Forms.Label()
        Me.picCookNS = New System.Windows.Forms.PictureBox()
        Me.picCookNO = New System.Windows.Forms.PictureBox()
        Me.lblApp = New System.Windows.Forms.Label()
        Me.picAppNS = New System.Windows.Forms.PictureBox()
        Me.picAppNO = New System.Windows.Forms.PictureBox()
        Me.lblTemp.Text = "Temp files"
        Me.lblTemp.Location = New System.Drawing.Point(12, 14)
        Me.Controls.Add(Me.lblTemp)
        Me.PicTempNS.BackColor = System.Drawing.Color.Green
        Me.PicTempNS.Visible = False
        Me.PicTempNS.Location = New System.Drawing.Point(130, 12)
        Me.PicTempNS.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.PicTempNS)
        Me.picTempNo.BackColor = System.Drawing.Color.Red
        Me.picTempNo.Visible = False
        Me.picTempNo.Location = New System.Drawing.Point(152, 12)
        Me.picTempNo.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picTempNo)
        Me.lblWeb.Text = "Web cache"
        Me.lblWeb.Location = New System.Drawing.Point(12, 40)
        Me.Controls.Add(Me.lblWeb)
        Me.PicWebNS.BackColor = System.Drawing.Color.Green
        Me.PicWebNS.Visible = False
        Me.PicWebNS.Location = New System.Drawing.Point(130, 38)
        Me.PicWebNS.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.PicWebNS)
        Me.PicWebNo.BackColor = System.Drawing.Color.Red
        Me.PicWebNo.Visible = False
        Me.PicWebNo.Location = New System.Drawing.Point(152, 38)
        Me.PicWebNo.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.PicWebNo)
        Me.lblDown.Text = "Downloads"
        Me.lblDown.Location = New System.Drawing.Point(12, 66)
        Me.Controls.Add(Me.lblDown)
        Me.PicDownNS.BackColor = System.Drawing.Color.Green
        Me.PicDownNS.Visible = False
        Me.PicDownNS.Location = New System.Drawing.Point(130, 64)
        Me.PicDownNS.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.PicDownNS)
        Me.picDownNO.BackColor = System.Drawing.Color.Red
        Me.picDownNO.Visible = False
        Me.picDownNO.Location = New System.Drawing.Point(152, 64)
        Me.picDownNO.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picDownNO)
        Me.lblOff.Text = "Office recent"
        Me.lblOff.Location = New System.Drawing.Point(12, 92)
        Me.Controls.Add(Me.lblOff)
        Me.picOffNS.BackColor = System.Drawing.Color.Green
        Me.picOffNS.Visible = False
        Me.picOffNS.Location = New System.Drawing.Point(130, 90)
        Me.picOffNS.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picOffNS)
        Me.picOffNO.BackColor = System.Drawing.Color.Red
        Me.picOffNO.Visible = False
        Me.picOffNO.Location = New System.Drawing.Point(152, 90)
        Me.picOffNO.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picOffNO)
        Me.lblLog.Text = "Logs"
        Me.lblLog.Location = New System.Drawing.Point(12, 118)
        Me.Controls.Add(Me.lblLog)
        Me.picLogNS.BackColor = System.Drawing.Color.Green
        Me.picLogNS.Visible = False
        Me.picLogNS.Location = New System.Drawing.Point(130, 116)
        Me.picLogNS.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picLogNS)
        Me.picLogNO.BackColor = System.Drawing.Color.Red
        Me.picLogNO.Visible = False
        Me.picLogNO.Location = New System.Drawing.Point(152, 116)
        Me.picLogNO.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picLogNO)
        Me.lblRec.Text = "Recent"
        Me.lblRec.Location = New System.Drawing.Point(12, 144)
        Me.Controls.Add(Me.lblRec)
        Me.picRecNS.BackColor = System.Drawing.Color.Green
        Me.picRecNS.Visible = False
        Me.picRecNS.Location = New System.Drawing.Point(130, 142)
        Me.picRecNS.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picRecNS)
        Me.picRecNO.BackColor = System.Drawing.Color.Red
        Me.picRecNO.Visible = False
        Me.picRecNO.Location = New System.Drawing.Point(152, 142)
        Me.picRecNO.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picRecNO)
        Me.lblBin.Text = "Recycle Bin"
        Me.lblBin.Location = New System.Drawing.Point(12, 170)
        Me.Controls.Add(Me.lblBin)
        Me.picBinNS.BackColor = System.Drawing.Color.Green
        Me.picBinNS.Visible = False
        Me.picBinNS.Location = New System.Drawing.Point(130, 168)
        Me.picBinNS.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picBinNS)
        Me.picBinNO.BackColor = System.Drawing.Color.Red
        Me.picBinNO.Visible = False
        Me.picBinNO.Location = New System.Drawing.Point(152, 168)
        Me.picBinNO.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picBinNO)
        Me.lblCook.Text = "Cookies"
        Me.lblCook.Location = New System.Drawing.Point(12, 196)
        Me.Controls.Add(Me.lblCook)
        Me.picCookNS.BackColor = System.Drawing.Color.Green
        Me.picCookNS.Visible = False
        Me.picCookNS.Location = New System.Drawing.Point(130, 194)
        Me.picCookNS.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picCookNS)
        Me.picCookNO.BackColor = System.Drawing.Color.Red
        Me.picCookNO.Visible = False
        Me.picCookNO.Location = New System.Drawing.Point(152, 194)
        Me.picCookNO.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picCookNO)
        Me.lblApp.Text = "Applications"
        Me.lblApp.Location = New System.Drawing.Point(12, 222)
        Me.Controls.Add(Me.lblApp)
        Me.picAppNS.BackColor = System.Drawing.Color.Green
        Me.picAppNS.Visible = False
        Me.picAppNS.Location = New System.Drawing.Point(130, 220)
        Me.picAppNS.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picAppNS)
        Me.picAppNO.BackColor = System.Drawing.Color.Red
        Me.picAppNO.Visible = False
        Me.picAppNO.Location = New System.Drawing.Point(152, 220)
        Me.picAppNO.Size = New System.Drawing.Size(16, 16)
        Me.Controls.Add(Me.picAppNO)
        Me.lstLog.Visible = False
        Me.lstLog.Location = New System.Drawing.Point(190, 12)
        Me.lstLog.Size = New System.Drawing.Size(358, 238)
        Me.Controls.Add(Me.lstLog)
        Me.progBar.Visible = False
        Me.progBar.Location = New System.Drawing.Point(12, 258)
        Me.progBar.Size = New System.Drawing.Size(500, 20)
        Me.Controls.Add(Me.progBar)
        Me.picWait.Visible = False
        Me.picWait.Location = New System.Drawing.Point(520, 258)
        Me.picWait.Size = New System.Drawing.Size(28, 20)
        Me.Controls.Add(Me.picWait)
        Me.lblDone.Visible = False
        Me.lblDone.Location = New System.Drawing.Point(12, 292)
        Me.lblDone.Size = New System.Drawing.Size(370, 20)
        Me.Controls.Add(Me.lblDone)
        Me.cmdScan.Text = "Scan"
        Me.cmdScan.Location = New System.Drawing.Point(392, 288)
        Me.cmdScan.Size = New System.Drawing.Size(75, 26)
        Me.Controls.Add(Me.cmdScan)
        Me.cmdLog.Text = "Log"
        Me.cmdLog.Visible = False
        Me.cmdLog.Location = New System.Drawing.Point(473, 288)
        Me.cmdLog.Size = New System.Drawing.Size(75, 26)
        Me.Controls.Add(Me.cmdLog)
        Me.ClientSize = New System.Drawing.Size(560, 326)
        Me.Name = "frmMain"
        Me.Text = "CleanMe"
    End Sub
End Class
