Imports System.Reflection

''' <summary>
''' Runs the form's worker as "создать файл игры" does once the save dialog has given the page's
''' path: on an 800x600 picture of a 4x4 grid of colours, into a fresh folder.
''' </summary>
Public Class GameFileTest

    ''' <summary>
    ''' The two cases set the expected tile height: picture shape keeps 800x600's 4:3, so 125 wide
    ''' gives 125 * 600 / 800 = 93.75, asserted as 94, while square shape gives 125.
    ''' </summary>
    <Theory>
    <InlineData(False, 94)>
    <InlineData(True, 125)>
    Public Sub TheWorkerWritesThePageAndItsTilesBesideIt(square As Boolean, tileHeight As Integer)
        Dim folder = MakeGame(square)
        Try
            Dim page = IO.File.ReadAllText(IO.Path.Combine(folder, "game.html"))
            Assert.Contains("BODY{background-color:rgb(10,20,30);}", page)
            For tile = 1 To 16
                ' Tiles are named "0" followed by the tile number, so the loop reads 01.jpg
                ' through 016.jpg.
                Using picture As New Bitmap(IO.Path.Combine(folder, "0" & tile & ".jpg"))
                    Assert.Equal(New Size(125, tileHeight), picture.Size)
                    ' In picture shape each tile is one cell of the grid; 016.jpg is the white blank.
                    If square AndAlso tile < 16 Then Continue For
                    ' Tile n is cell ((n - 1) Mod 4, (n - 1) \ 4), so tile 6 is column 1, row 1,
                    ' which is rgb(80,80,0).
                    Dim expected = If(tile = 16, Color.White, GridColour((tile - 1) Mod 4, (tile - 1) \ 4))
                    ' Points 10 pixels inside opposite corners avoid the blurred edges, and a
                    ' per-channel tolerance under 30 absorbs JPEG loss.
                    For Each corner In {New Point(10, 10), New Point(114, tileHeight - 11)}
                        Dim seen = picture.GetPixel(corner.X, corner.Y)
                        Assert.True(Math.Abs(CInt(seen.R) - expected.R) < 30 AndAlso Math.Abs(CInt(seen.G) - expected.G) < 30 AndAlso Math.Abs(CInt(seen.B) - expected.B) < 30,
                                    "tile " & tile & " shows " & seen.ToString() & " at " & corner.ToString() & ", not " & expected.ToString())
                    Next
                End Using
            Next
        Finally
            ' The folder goes even when an assertion fails.
            IO.Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Columns and rows 0 to 3 give channels 0 to 240, so all sixteen cells differ and stay within
    ''' a byte.
    ''' </summary>
    Private Shared Function GridColour(column As Integer, row As Integer) As Color
        Return Color.FromArgb(column * 80, row * 80, 0)
    End Function

    Private Shared Function MakeGame(square As Boolean) As String
        ' A random name keeps runs apart and leaves no earlier tiles behind.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Dim picture As New Bitmap(800, 600)
        Using drawing = Graphics.FromImage(picture)
            For row = 0 To 3
                For column = 0 To 3
                    Using brush As New SolidBrush(GridColour(column, row))
                        drawing.FillRectangle(brush, column * 200, row * 150, 200, 150)
                    End Using
                Next
            Next
        End Using
        Using form As New _15.create15()
            form.kvadratornot = square
            form.colorDLG.Color = Color.FromArgb(10, 20, 30)
            ' The page path sits in a non-public field, so reflection sets it in place of the save
            ' dialog.
            GetType(_15.create15).GetField("flhtml", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, IO.Path.Combine(folder, "game.html"))
            form.bgWorker.RunWorkerAsync(picture)
            Dim waited = Stopwatch.StartNew()
            ' Pumping messages lets the worker's UI-thread events run; after 60 seconds the loop
            ' gives up and the file checks fail instead.
            While form.bgWorker.IsBusy AndAlso waited.Elapsed.TotalSeconds < 60
                Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
        End Using
        Return folder
    End Function

End Class
