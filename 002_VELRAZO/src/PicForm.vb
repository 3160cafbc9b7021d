' Draws a spectrum-style trace display and lets the user print it, save it as a JPG or export its
' readings as CSV. DrawRect reads the comma-separated readings in GSPPara.DataStr and the
' frequency, RBW and sweep settings, draws labels, a grid and a green trace onto an off-screen
' MyCanvas bitmap, and copies that bitmap to the Graphics it is given. Pic1's Paint handler calls
' it for the screen. DrawRect reads the fields DWidth, DHeight, BackColors, PenColor and mBrush,
' so callers set them first: printing switches them to black-on-white, redraws into Pictemp,
' prints, then restores white-on-black and redraws Pic1.
Imports System.IO
Imports System.Security.AccessControl

Public Class PicForm
    Dim pic As Graphics   '定義畫圖工具(Graphic)
    Dim MYpen As New Pen(Color.White, 1) '定義畫筆(Pen)
    Dim mFont As New Font("Arial", 8) '定義字體大小Font
    Dim mBrush As New SolidBrush(Color.White) '定義筆刷為實心筆刷專門畫文字SolidBrush
    Dim MP As MyCanvas   '宣告一個畫布物件變數
    ''' <summary>
    ''' Readings parsed by DrawRect, indexes 0 to 500; kept between calls and read again by the CSV
    ''' export.
    ''' </summary>
    Dim TraBuff(500) As Single
    Dim PenColor As Color
    Dim BackColors As Color
    Dim DWidth As Single
    Dim DHeight As Single

    Private Sub PicForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Owner = MDIform
        DWidth = Pic1.Width
        DHeight = Pic1.Height
        BackColors = Color.Black
        PenColor = Color.White
    End Sub

    Public Sub DrawRect(ByVal Pic As Graphics)

        Dim H As Integer, V As Integer
        Dim PointStartStr As String = ""
        Dim PointEndStr As String = ""
        Dim PointCenterStr As String = ""
        Dim PointSpanStr As String = ""
        Dim RBWStr As String = ""
        Dim SweepStr As String = ""

        Dim Trace(499) As Single   ' 宣告一個單精度浮點 整數大小為499的一維陣列
        Dim ptr As Integer
        Dim Members() As String
        Members = GSPPara.DataStr.Split(",")    '將字串GSPPara.DataStr切割,回傳被切割後的字串 並放入字串陣列Members內

        ' DrawRect runs on every paint, so the previous canvas's Graphics is disposed before a new
        ' canvas replaces it.
        If MP IsNot Nothing Then MP.MyGraphic.Dispose()
        MP = New MyCanvas(DWidth, DHeight, BackColors)  '回傳一個畫布物件MP 並傳入畫布的大小當成參數
        MP.MyGraphic.Clear(BackColors) '清除畫布並傳入背景顏色
        MYpen.Color = PenColor   '設定畫筆顏色
        MP.MyGraphic.DrawString("Ref:" & GSPPara.ReflStr, mFont, mBrush, 60, 25) '在X 60 Y 25處 畫上字串
        ' Nine reference labels at V = 35, 65, ..., 275, each 10 units below the one above it;
        ' with refNum at 0 they read 0, -10, ..., -80, one label per 30-pixel grid row.
        For V = 35 To 275 Step 30 '從35跳到275 每一個跳30
            MP.MyGraphic.DrawString(MDIform.refNum.Value - (V - 35) / 30 * 10, mFont, mBrush, 30, V) '在X 30 Y V處 畫上字串
        Next
        '*************************************************************
        '*************************************************************
        Select Case Val(GSPPara.RbwStr)
            Case 0
                RBWStr = "30kHz"
            Case 1
                RBWStr = "100kHz"
            Case 2
                RBWStr = "300kHz"
            Case 3
                RBWStr = "1MHz"
        End Select

        ' Values of 1000 or more are shown in seconds to one decimal: 2500 gives "2.5sec", while
        ' 500 gives "500ms".
        If Val(GSPPara.SwtStr) >= 1000 Then
            SweepStr = Math.Round(Val(GSPPara.SwtStr) / 1000, 1) & "sec"
        Else
            SweepStr = Val(GSPPara.SwtStr) & "ms"
        End If

        ' Frequencies are treated as kHz. Above 1,000,000 they are shown as GHz, below 1000 as
        ' kHz, otherwise as MHz; 2,400,000 gives " 2.4GHz", because Str adds a leading space to
        ' positive numbers.
        If Val(GSPPara.StarStr) / 1000 > 1000 Then
            PointStartStr = Str(Val(GSPPara.StarStr) / 1000000) & "GHz"
        ElseIf Val(GSPPara.StarStr) / 1000 < 1 Then
            PointStartStr = Str(Val(GSPPara.StarStr)) & "kHz"
        Else
            PointStartStr = Str(Val(GSPPara.StarStr) / 1000) & "MHz"
        End If
        MP.MyGraphic.DrawString("Start:" & PointStartStr, mFont, mBrush, 60, 285)
        '*************************************************************
        '*************************************************************
        If Val(GSPPara.CenStr) / 1000 > 1000 Then
            PointCenterStr = Str(Val(GSPPara.CenStr) / 1000000) & "GHz"
        ElseIf Val(GSPPara.CenStr) / 1000 < 1 Then
            PointCenterStr = Str(Val(GSPPara.CenStr)) & "kHz"
        Else
            PointCenterStr = Str(Val(GSPPara.CenStr) / 1000) & "MHz"
        End If
        MP.MyGraphic.DrawString("Center:" & PointCenterStr, mFont, mBrush, 200, 285)
        '*************************************************************
        '*************************************************************
        If Val(GSPPara.StopStr) / 1000 > 1000 Then
            PointEndStr = Str(Val(GSPPara.StopStr) / 1000000) & "GHz"
        ElseIf Val(GSPPara.StopStr) / 1000 < 1 Then
            PointEndStr = Str(Val(GSPPara.StopStr)) & "kHz"
        Else
            PointEndStr = Str(Val(GSPPara.StopStr) / 1000) & "MHz"
        End If
        MP.MyGraphic.DrawString("Stop:" & PointEndStr, mFont, mBrush, 350, 285)
        '*************************************************************
        MP.MyGraphic.DrawString("RBW: " & RBWStr, mFont, mBrush, 60, 300)
        ' Unlike start, center and stop, span is rounded to three decimals and has no leading
        ' space.
        If Val(GSPPara.SpanStr) / 1000 > 1000 Then
            PointSpanStr = Math.Round(Val(GSPPara.SpanStr) / 1000000, 3) & "GHz"
        ElseIf Val(GSPPara.SpanStr) / 1000 < 1 Then
            PointSpanStr = Math.Round(Val(GSPPara.SpanStr), 3) & "kHz"
        Else
            PointSpanStr = Math.Round((Val(GSPPara.SpanStr) / 1000), 3) & "MHz"
        End If
        MP.MyGraphic.DrawString("Span: " & PointSpanStr, mFont, mBrush, 200, 300)
        MP.MyGraphic.DrawString("Sweep: " & SweepStr, mFont, mBrush, 350, 300)
        MYpen.DashStyle = Drawing2D.DashStyle.Solid  '設定實線
        ' After this shift and the flip below, (0,0) is the plot's bottom-left corner at canvas
        ' point (60,280), and y grows upward.
        MP.MyGraphic.TranslateTransform(60, 280)  '將畫布原點座標改為 X=60,Y=280
        MP.MyGraphic.ScaleTransform(1, -1)  '顛倒畫布,讓原點在左下角往上為正數
        MP.MyGraphic.DrawRectangle(MYpen, 0, 0, 400, 240)   '畫一個矩形
        MYpen.DashStyle = Drawing2D.DashStyle.Dash   '設定虛線
        ' Vertical lines every 40 px split the 400-px width into 10 columns; horizontal lines
        ' every 30 px split the 240-px height into 8 rows.
        For V = 40 To 360 Step 40 '從40跳到360 每一個跳40  畫垂直線 Y=0 到 Y=240
            MP.MyGraphic.DrawLine(MYpen, V, 0, V, 240)   'MYpen是畫筆
        Next
        For H = 30 To 210 Step 30 '從30跳到210 每一個跳30  畫水平線 X=0 到 X=400
            MP.MyGraphic.DrawLine(MYpen, 0, H, 400, H)   'MYpen是畫筆
        Next

        '*************************************************************
        ptr = 0

        ' Values are copied in order; a non-numeric field becomes 0 through Val. Entries past the
        ' number of fields keep values from earlier calls.
        For Each Member As String In Members    '將設定好不重複的字串DataStr資料一個一個傳給STRING物件指定為Member
            TraBuff(ptr) = Val(Member)    '將轉換好的STRING 值指定給TraBuff(n)
            ptr += 1
        Next
        ' Shrinks x by 0.8 so that 500 points, one pixel apart, fit within the 400-px box (499 ×
        ' 0.8 ≈ 399).
        MP.MyGraphic.ScaleTransform(0.8, 1)
        MYpen.Dispose()
        MYpen = New Pen(Color.Green, 1) '定義畫筆(Pen)
        MYpen.DashStyle = Drawing2D.DashStyle.Solid  '設定實線
        For V = 0 To 499  '從0跳到499 每一個跳1
            ' Maps a reading to a 0–1 fraction of the plot height. A reading equal to refNum gives
            ' 1 (top) and refNum − 80 gives 0 (bottom); with refNum 0, a reading of −20 gives
            ' 60/80 = 0.75, drawn at y = 180. Clamping keeps the trace inside the box.
            Trace(V) = ((CSng(80 - MDIform.refNum.Value) + TraBuff(V))) / 80
            If Trace(V) > 1 Then
                Trace(V) = 1
            ElseIf Trace(V) < 0 Then
                Trace(V) = 0
            End If
        Next
        For V = 0 To 498  '從0跳到498 每一個跳1
            ' Joins each point to the next, scaling the fraction to the 240-px height.
            MP.MyGraphic.DrawLine(MYpen, V, 240 * Trace(V), V + 1, 240 * Trace(V + 1))
        Next

        ' Only this call touches the target Graphics; all drawing above went to the canvas bitmap.
        Pic.DrawImage(MP.Mybmp, 0, 0)

    End Sub

    Public Sub GetData()


    End Sub

    Private Sub Pic1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PicForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub Pic1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic1.Paint
        DrawRect(e.Graphics)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        Dim result As DialogResult
        Dim Pictempgraphic As Graphics
        Try
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowCurrentPage = True
            result = PrintDialog1.ShowDialog()
            If result = Windows.Forms.DialogResult.OK And PrintDocument1.PrinterSettings.IsValid Then
                ' Pictemp takes Pic1's position and size, and the shared fields switch to print
                ' colors, because DrawRect reads them when it builds the canvas.
                Pictemp.Left = Pic1.Left
                Pictemp.Top = Pic1.Top
                Pictemp.Width = Pic1.Width
                Pictemp.Height = Pic1.Height
                DWidth = Pictemp.Width
                DHeight = Pictemp.Height
                BackColors = Color.White
                Pictempgraphic = Pictemp.CreateGraphics
                PenColor = Color.Black
                mBrush = New SolidBrush(Color.Black)
                DrawRect(Pictempgraphic)
                Pictempgraphic.Dispose()
                ' Pictemp is shown in front of Pic1 while Print raises the PrintPage event.
                Pictemp.Visible = True
                Pic1.SendToBack()
                PrintDocument1.Print()
                ' Restores the screen size and white-on-black colors, then redraws Pic1 so its
                ' canvas matches the screen again.
                Pictemp.Visible = False
                DWidth = Pic1.Width
                DHeight = Pic1.Height
                BackColors = Color.Black
                Pictempgraphic = Pic1.CreateGraphics
                PenColor = Color.White
                mBrush = New SolidBrush(Color.White)
                DrawRect(Pictempgraphic)
                Pictempgraphic.Dispose()
            End If
        Catch ex As Exception
            ' On any error, OnEndPrint is called on the document's print controller with empty
            ' event arguments.
            PrintDocument1.PrintController.OnEndPrint(PrintDocument1, New _
                System.Drawing.Printing.PrintEventArgs)
        End Try

    End Sub
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, _
                 ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _
                 PrintDocument1.PrintPage
        '列印文件時作用的地方
        Dim RectangleD As Rectangle
        Dim SourceWidth, SourceHeight, DestinationWidth, DestinationHeight As Single
        ' Scale the size of the document to the printer output.
        SourceWidth = Pictemp.Width
        SourceHeight = Pictemp.Height
        ' The output is 1.5 times the source size, placed at the page's top-left; the source
        ' rectangle is all of Pictemp, in pixels.
        DestinationWidth = SourceWidth * 1.5
        DestinationHeight = SourceHeight * 1.5
        ' Define a destination rectangle that positions
        ' the image at the upper left corner (0, 0) and scales
        ' the width and height of the image by 1.5.
        RectangleD = New Rectangle(0, 0, DestinationWidth, DestinationHeight)
        ' Prints whatever the canvas bitmap holds at this moment, i.e. the drawing from the most
        ' recent DrawRect call.
        Pictemp.Image = MP.Mybmp ' Assign the canvas bitmap to Pictemp.
        e.Graphics.DrawImage(Pictemp.Image, RectangleD, 0, 0, SourceWidth, _
            SourceHeight, GraphicsUnit.Pixel)

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        SaveFileDialog1.Filter = "JPG File(*.JPG)|*.JPG"
        SaveFileDialog1.DefaultExt = "jpg"
        SaveFileDialog1.FileName = "WaveForm1"
        ' Uses the current canvas bitmap, so MP must already exist, meaning DrawRect has run at
        ' least once.
        Pic1.Image = MP.Mybmp
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Pic1.Image.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Jpeg)
        End If
    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim SaveFileDia As SaveFileDialog = New SaveFileDialog
        Dim Path As String
        Dim SaveFilename As String
        Dim SaveFile As IO.StreamWriter
        Try
            SaveFileDia.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments   '使用者我的文件路徑
            SaveFileDia.Filter = "CSV (*.csv)|*.csv"
            SaveFileDia.RestoreDirectory = False
            If SaveFileDia.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                SaveFilename = SaveFileDia.FileName
                Path = My.Computer.FileSystem.GetParentPath(SaveFilename)
                SaveFile = New IO.StreamWriter(SaveFilename, False)
                If Not Trim(SaveFilename) = "" Then
                    ' Writes 501 rows, n = 0 to 500, with frequency start + (stop − start) × n /
                    ' 500. For start 1000 and stop 6000 the step is 10, so row 1 reads "1010kHz,"
                    ' followed by TraBuff(1).
                    For n = 0 To 500
                        SaveFile.WriteLine(((Val(GSPPara.StopStr) - Val(GSPPara.StarStr)) / 500 * n + Val(GSPPara.StarStr)) & "kHz," & TraBuff(n) & ",")
                    Next
                    SaveFile.Close()
                End If
            End If
        Catch ex As Exception
            ' Any dialog, path or write error is shown to the user in a message box.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
