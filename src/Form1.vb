Imports System.IO
Imports System.Drawing.Imaging

Public Class Form1
    Private isAnimated As Boolean 'we check if the picture has more than 1 frame if it's more than 1 then it's animate
    Private img As Image 'working image
    Private frame_dimension As FrameDimension
    Private w, h As Integer 'width and height
    Private g As Graphics
    Private frame_count As Integer
    Private current_frame As Integer
    Private delayTime As Byte
    'to create the array:
    Private final_byte_count As Integer = 0
    Private pic_arr As String
    Private size_arr As String
    'proc
    Private animating As Boolean = False
    Private gray_lvl As Byte = 128

    Structure cluster_data
        Dim startX As Integer
        Dim startY As Integer
        Dim count As Integer
    End Structure

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Establish where we can draw.
        g = PictureBox2.CreateGraphics()
    End Sub

    Private Sub Form1_DragDrop(sender As Object, e As DragEventArgs) Handles MyBase.DragDrop
        If Not animating Then 'if currently it's animated the start wiil not happen
            Dim previous As Image = img
            img = Image.FromFile(e.Data.GetData(DataFormats.FileDrop)(0).ToString) 'we load the only file
            If previous IsNot Nothing Then previous.Dispose() 'release the previous file
            w = img.Width
            h = img.Height
            frame_dimension = New FrameDimension(img.FrameDimensionsList(0)) 'get the frame dimension
            frame_count = img.GetFrameCount(frame_dimension) 'get the frames
            If (frame_count = 1) Then
                isAnimated = False
                CheckBox1.Enabled = False 'if delay is enabled it will mess the array
                delayTime = 0
            Else
                isAnimated = True
                CheckBox1.Enabled = True
                ' The property holds the delay in 1/100 s. It is kept in ms, at most 255 (one byte).
                delayTime = Math.Min(BitConverter.ToInt32(img.GetPropertyItem(20736).Value, 0) * 10, Byte.MaxValue) 'get the delay between 2 frames
            End If
            ' frame() adds w once per row, so the bar fills after frame_count*h rows.
            ProgressBar1.Maximum = (frame_count * w * h) 'max value
            startAnimation()
        End If
    End Sub

    Private Sub Form1_DragEnter(sender As Object, e As DragEventArgs) Handles MyBase.DragEnter
        ' The comparison is case-sensitive, so ".GIF" or ".BMP" is not accepted.
        If e.Data.GetDataPresent(DataFormats.FileDrop) AndAlso (System.IO.Path.GetExtension(e.Data.GetData(DataFormats.FileDrop)(0)) = ".gif" Or
            System.IO.Path.GetExtension(e.Data.GetData(DataFormats.FileDrop)(0)) = ".bmp") Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Sub startAnimation()
        animating = True
        ProgressBar1.Value = 0
        current_frame = 0
        TextBox1.Text = "" 'clear the code
        'variables need to initialize:
        final_byte_count = 0
        pic_arr = ""
        size_arr = ""
        'start the timer to animate
        Timer1.Enabled = True
        'disable the start button
        enable(restartBtn, False)
        enable(stopBtn, True)
    End Sub

    Sub stopAnimation()
        animating = False
        Timer1.Enabled = False
        'enable start button
        enable(restartBtn, True)
        enable(stopBtn, False)
        'put the picture code together
        pic_arr = pic_arr.TrimEnd(",") 'Remove last comma
        size_arr = size_arr.TrimEnd(",") 'Remove last comma
        ' The sizes use current_frame, so stopping early reports only the frames processed.
        ' Uncompressed size is w*h*frames/8 plus the delay byte. Example: 128x64 with 2 frames
        ' gives 2049.
        write(TextBox1, String.Format("//    CREATED BY VALDANIA DEV" & vbCrLf &
              "//" & vbCrLf &
              "//Total frames:.........................................{0}" & vbCrLf &
              "//Frame width/height:...................................{1}/{2}" & vbCrLf &
              "//Byte size (with compression/without compression):.....{3}/{4}  (includes the delay byte)" & vbCrLf &
              "//Compression rate:.....................................{5}" & vbCrLf &
              "//Delay enabled:........................................{6}" & vbCrLf &
              "//Delay:................................................{7} ms" & vbCrLf & vbCrLf & vbCrLf,
              frame_count, w, h, final_byte_count + 1, ((w * h) * current_frame) / 8 + 1, 100 - ((final_byte_count + 1) * 100 / (((w * h) * current_frame) / 8 + 1)), CheckBox1.Checked And isAnimated, delayTime)) '8 blocks of pixels: 1 byte + we do a division , rounding so this is why we add 1 to the end
        write(TextBox1, "const uint8_t  " & TextBox2.Text & " [] PROGMEM={" & vbCrLf)
        ' The delay byte is always written, so frame data starts at offset 1 of the array.
        write(TextBox1, IIf(CheckBox1.Checked, delayTime, 0) & ",") 'firstly the delay
        write(TextBox1, pic_arr) 'now the image array
        write(TextBox1, vbCrLf & "};" & vbCrLf & vbCrLf)
        write(TextBox1, "const uint16_t  " & TextBox2.Text & "_index [] PROGMEM={" & vbCrLf)
        write(TextBox1, size_arr) 'tell the size of the frames
        write(TextBox1, vbCrLf & "};")
    End Sub
    'bmp is the frame. We encode it row by row
    Sub frame(ByVal bmp As Bitmap)
        Dim white_count As Integer = 0
        Dim cl As cluster_data
        Dim start_bytecount As Integer = 0

        start_bytecount = final_byte_count

        If PictureBox1.Image IsNot Nothing Then 'clear the image
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
        End If
        g.Clear(Color.White)
        PictureBox1.Image = CType(bmp.Clone(), Image)
        For y As Integer = 0 To h - 1 'start 1x1 frames task again
            white_count = 0 'count the white found pixels
            cl.count = 0
            ' "y" is a placeholder for this row's run count. It is replaced before the next row is
            ' added, so only one is ever present.
            pic_arr = pic_arr & "y,"
            update_prog(w)
            For x As Integer = 0 To w - 1
                If gray(bmp.GetPixel(x, y)) Then
                    g.DrawEllipse(Pens.Black, x, y, 1, 1)
                    If cl.count = 0 Then
                        ' white_count counts runs, not pixels. It goes up once when each run
                        ' starts.
                        white_count += 1
                        ' x and the run length go into the uint8_t array, which holds them only up to 255.
                        cl.startX = x
                        cl.startY = y
                    End If
                    cl.count += 1 'add how manny pixels contain the line
                Else
                    If cl.count <> 0 Then
                        final_byte_count += 2 'add how many bytes wiil the pic have
                        pic_arr = pic_arr & CStr(cl.startX) & "," & CStr(cl.count) & ","
                        cl.count = 0
                    End If
                End If
            Next
            'write what ever left. Don't care about clusters on the same line, it barely influences the compression (max compression rate 1.02%)
            If cl.count <> 0 Then
                final_byte_count += 2
                pic_arr = pic_arr & CStr(cl.startX) & "," & CStr(cl.count) & ","
            End If
            'change y with the number found on this line
            pic_arr = pic_arr.Replace("y", CStr(white_count)) 'we wil have to use an uint8_t because it can go over 127
            ' Every row costs at least this 1 byte, even a row with no runs.
            final_byte_count += 1 'must count out the loop here because it's not reset like the white_pixel_cout
        Next
        ' This is the byte count of this frame alone, not a running offset. The reader has to add
        ' them up to find where a frame starts.
        size_arr = size_arr & CStr(final_byte_count - start_bytecount) & ","
        Debug.Print("One image: " & CStr(final_byte_count - start_bytecount))
    End Sub
    'animate preview here
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is off while a frame is encoded so a slow frame can't start another tick. The
        ' UI stays responsive between frames.
        Timer1.Enabled = False
        img.SelectActiveFrame(frame_dimension, current_frame) 'read from frame by frame
        Using bmp As New Bitmap(img)
            frame(bmp)
        End Using
        current_frame += 1
        If current_frame = frame_count Then
            stopAnimation()
        Else
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub restartBtn_Click(sender As Object, e As EventArgs) Handles restartBtn.Click
        If img IsNot Nothing Then
            startAnimation()
        End If
    End Sub

    Private Sub stopBtn_Click(sender As Object, e As EventArgs) Handles stopBtn.Click
        stopAnimation()
    End Sub

    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged
        If animating Then 'changing while animating
            ' The slider is held at the current threshold so every frame of a run uses the same
            ' level.
            TrackBar1.Value = gray_lvl
        Else
            gray_lvl = CByte(TrackBar1.Value)
        End If
    End Sub

    Function gray(ByVal col As Color) As Boolean
        ' A pixel is dark when (R+G+B+transparency)/3 is below the threshold. Example: opaque
        ' (60,60,60) gives 60, which is dark at 128. A fully transparent pixel adds 255, so it
        ' tends to come out light.
        Return IIf(((CInt(col.R) + col.G + col.B + (255 - col.A)) / 3 < gray_lvl), 1, 0)
    End Function
    'Those delegates are mandatory if we want to change something from outside the UI thread. Not mandatory in this program but I let them there
    Public Delegate Sub enableBtn(ByVal btn As Button, ByVal val As Boolean)
    Public Sub enable(btn As Button, val As Boolean)
        If (btn.InvokeRequired) Then
            btn.Invoke(New enableBtn(AddressOf enable), btn, val)
        Else
            btn.Enabled = val
        End If
    End Sub

    Public Delegate Sub writeText(ByVal txtbox As TextBox, ByVal text As String)
    Public Sub write(txtbox As TextBox, text As String)
        If (txtbox.InvokeRequired) Then
            txtbox.Invoke(New writeText(AddressOf write), txtbox, text)
        Else
            txtbox.AppendText(text)
        End If
    End Sub

    Public Delegate Sub updateProgrss(ByVal val As Integer)
    Public Sub update_prog(val As Integer)
        If (ProgressBar1.InvokeRequired) Then
            ProgressBar1.Invoke(New updateProgrss(AddressOf update_prog), val)
        Else
            ProgressBar1.Increment(val)
        End If
    End Sub

    ''' <summary>
    ''' bit_index must be 0-7 for the result to fit in a Byte.
    ''' </summary>
    Public Sub setBit(ByRef val As Byte, ByVal bit_index As Byte)
        val = CByte(val Or (1 << bit_index))
    End Sub

    Public Function isSet(val As Byte, bit_index As Byte) As Boolean
        Return (val And (1 << bit_index)) <> 0
    End Function

End Class
