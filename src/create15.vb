' Turns a chosen picture into a fifteen-puzzle web page: one HTML file with its own script, plus
' sixteen JPEG tiles saved in the same folder. The user picks a picture, and can also pick a
' background colour and a tile shape in the vybor dialog, then a save path. The create handler
' checks these, stores the path and the shape in fields, and hands a copy of the picture to
' bgWorker. DoWork writes the page and cuts the tiles on a worker thread, and RunWorkerCompleted
' enables the menu items again. The page and the tiles are linked only by the fixed names 01.jpg
' to 016.jpg, so both halves must keep the same numbering.
Imports System.Drawing.Imaging
Imports System.IO


Public Class create15
    ''' <summary>
    ''' True selects square tiles and False selects tiles that keep the picture's proportions. It is
    ''' set from vybor.vybor1 at the start of each run and read by DoWork.
    ''' </summary>
    Public kvadratornot As Boolean
    ''' <summary>
    ''' Full path of the HTML file for the current run. DoWork writes the page there and takes the
    ''' tile folder from it.
    ''' </summary>
    Dim flhtml As String

    Private Sub ВыбратьФайлИзображенияToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ВыбратьФайлИзображенияToolStripMenuItem.Click
        opfileDLG.FileName = ""
        If opfileDLG.ShowDialog = DialogResult.OK Then
            Try
                ' If the file cannot be read, the error is swallowed and the previous picture
                ' stays. Otherwise the previous picture is disposed, which frees its file.
                Dim previous As Image = picbox.Image
                picbox.Image = System.Drawing.Bitmap.FromFile(opfileDLG.FileName, True)
                If previous IsNot Nothing Then previous.Dispose()
            Catch

            End Try
        End If
    End Sub

    Private Sub СоздатьФайлИгрыToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles СоздатьФайлИгрыToolStripMenuItem.Click

        ' There is nothing to cut until a picture is loaded. Load clears picbox, so this exit also
        ' holds right after the form opens.
        If picbox.Image Is Nothing Then
            Exit Sub
        End If

        ' A checked vybor1 means free-shape mode, so kvadratornot becomes False.
        If vybor.vybor1.Checked = True Then
            kvadratornot = False
        Else
            kvadratornot = True
        End If

        ' The size and shape checks only warn, and the run goes on either way. For example, a
        ' 300x1600 picture shows both messages, because 300 < 400 and 300 * 5 = 1500 < 1600.
        If picbox.Image.Size.Width < 400 Or picbox.Image.Size.Height < 400 Then
            MsgBox("Картинка слишком маленького размера..", , "Может получиться не очень красиво")
        End If

        If (picbox.Image.Size.Width * 5) < picbox.Image.Size.Height Or (picbox.Image.Size.Height * 5) < picbox.Image.Size.Width Then
            MsgBox("Картинка слишком узкая..", , "Может получиться не очень красиво")
        End If

        ' The path is cleared before the dialog, so a cancelled run leaves no old path behind.
        flhtml = ""
        svflDLG.FileName = ""
        svflDLG.Title = "Выбираем с каким именем сохранить файл"
        If svflDLG.ShowDialog = DialogResult.Cancel Then
            Exit Sub
        End If

        flhtml = svflDLG.FileName
        ' In VB, comparing a String with Nothing is the same as comparing it with "", so both
        ' tests catch an empty name.
        If flhtml = Nothing Or flhtml = "" Then
            Exit Sub
        End If

        СоздатьФайлИгрыToolStripMenuItem.Enabled = False
        ВыбратьФайлИзображенияToolStripMenuItem.Enabled = False
        ' The worker reads flhtml, kvadratornot and colorDLG.Color, which are set above, and
        ' gets its own copy of picbox.Image, so the window can repaint while it works. Both menu
        ' items are disabled first so a second run cannot start while one is busy. They are
        ' enabled again in RunWorkerCompleted.
        bgWorker.RunWorkerAsync(New System.Drawing.Bitmap(picbox.Image))


    End Sub

    Private Sub create15_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        picbox.Image = Nothing

    End Sub

    Private Sub ЦветФонаToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ЦветФонаToolStripMenuItem.Click
        ' The dialog result is not checked. The form's BackColor and the page background, which
        ' DoWork writes from colorDLG.Color, both follow the colour the dialog holds afterwards.
        colorDLG.ShowDialog()
        Me.BackColor = colorDLG.Color
    End Sub

    Private Sub bgWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker.DoWork

        Dim file As StreamWriter
        Try
            ' Passing False overwrites any existing file. UTF-8 keeps the Cyrillic text of the
            ' page readable.
            file = New StreamWriter(flhtml, False, System.Text.Encoding.UTF8)

            file.WriteLine("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN""")
            file.WriteLine("""http://www.w3.org/TR/html4/loose.dtd"">")
            file.WriteLine("<html><head><title>пятнашки</title>")
            file.WriteLine("<meta name=""description"" content=""Играй в занимательную и развлекательную игру пятнашки!"">")
            file.WriteLine("<meta name=""keywords"" content=""игра,пятнашки,паззл,пазл"">")
            file.WriteLine("<script type=""text/javascript""><!--")
            ' ltr holds one character per board cell, indexed 0 to 15 left to right and top to
            ' bottom. tme is 1 while a game is running and 0 otherwise.
            file.WriteLine("ltr=new Array();")
            file.WriteLine("tme=0;")
            file.WriteLine("sss=111;xxww="""";xw=0;q=0;tt2=150;tt=177;")
            ' The sixteen characters of the solved string name the tiles in solved order. The last
            ' one, y, marks the empty cell.
            file.WriteLine("strokaed="""";stroka=""0123456789qwerty"";stroka2=""0123456789qwerty"";")
            file.WriteLine("stroka3="";stroka4="";stroka5="";stroka1="";num=0;n=57;lng=0;lng1=0;")
            ' whatnumber(n) runs when cell n is clicked. If the empty cell is its left, right,
            ' upper or lower neighbour, it swaps the two img src values and the two ltr entries.
            ' The loose test tme=="1" is true for the number 1.
            file.WriteLine("function whatnumber(n){")
            file.WriteLine("if (tme==""1""){")
            ' The n!=4, 8, 12 test stops a tile in the first column from swapping with the last
            ' cell of the row above, and n!=3, 7, 11 does the same at the right edge. Up and down
            ' moves need no such test, because ltr[n-4] or ltr[n+4] is undefined off the board.
            file.WriteLine("if ((ltr[n-1]==""y"")&&(n!=4)&&(n!=8)&&(n!=12)){")
            file.WriteLine("tt=""a""+n;tt2=""a""+(n-1);nwe=document.getElementById(tt).src;document.getElementById(tt).src=document.getElementById(tt2).src;document.getElementById(tt2).src=nwe;ltr[n-1]=ltr[n];ltr[n]=""y"";")
            file.WriteLine("}else{}")
            file.WriteLine("if ((ltr[n+1]==""y"")&&(n!=3)&&(n!=7)&&(n!=11)){")
            file.WriteLine("tt=""a""+n;tt2=""a""+(n+1);nwe=document.getElementById(tt).src;document.getElementById(tt).src=document.getElementById(tt2).src;document.getElementById(tt2).src=nwe;ltr[n+1]=ltr[n];ltr[n]=""y"";")
            file.WriteLine("}else{}")
            file.WriteLine("if (ltr[n-4]==""y""){")
            file.WriteLine("tt=""a""+n;tt2=""a""+(n-4);nwe=document.getElementById(tt).src;document.getElementById(tt).src=document.getElementById(tt2).src;document.getElementById(tt2).src=nwe;ltr[n-4]=ltr[n];ltr[n]=""y"";")
            file.WriteLine("}else{}")
            file.WriteLine("if (ltr[n+4]==""y""){")
            file.WriteLine("tt=""a""+n;tt2=""a""+(n+4);nwe=document.getElementById(tt).src;document.getElementById(tt).src=document.getElementById(tt2).src;document.getElementById(tt2).src=nwe;ltr[n+4]=ltr[n];ltr[n]=""y"";")
            file.WriteLine("}else{}")
            ' After each click the sixteen entries are joined. If they match the solved string,
            ' tme is set to 0, which ends the game, and the win message is shown.
            file.WriteLine("strokaed="""";q=0;")
            file.WriteLine("do{strokaed=strokaed+ltr[q];q=q+1;} while (q<16)")
            file.WriteLine("if (strokaed==""0123456789qwerty""){tme=0;alert(""Примите Поздравления с Победой!"");}else{}")
            file.WriteLine("}else{}}")
            ' startt resets ltr to the solved order with the empty cell at 15. It then makes 500
            ' random moves of the empty cell, each applied only if it stays on the board, so the
            ' shuffled board is always reachable from the solved one and can be solved.
            file.WriteLine("function startt(){")
            file.WriteLine("tme=1;n=30;stroka2=""0123456789qwerty"";stroka1="""";lng=0;lng1=0;")
            file.WriteLine("nn=15;")
            file.WriteLine("do{ltr[lng]=stroka2.charAt(lng);lng=lng+1;} while (lng<16)")
            file.WriteLine("while (lng1<500){")
            ' num is 0 to 3, meaning move the empty cell left, right, up or down. Because of
            ' Math.round, 1 and 2 come up twice as often as 0 and 3.
            file.WriteLine("num=Math.round(Math.random()*3);")
            file.WriteLine("if ((num==0)&&(nn!=4)&&(nn!=8)&&(nn!=12)&&(nn>0)){")
            file.WriteLine("ltr[nn]=ltr[nn-1];ltr[nn-1]=""y"";nn=nn-1;")
            file.WriteLine("}else {}")
            file.WriteLine("if ((num==1)&&(nn!=3)&&(nn!=7)&&(nn!=11)&&(nn<15)){")
            file.WriteLine("ltr[nn]=ltr[nn+1];ltr[nn+1]=""y"";nn=nn+1;")
            file.WriteLine("}else {}")
            file.WriteLine("if ((num==2)&&(nn>4)){")
            file.WriteLine("ltr[nn]=ltr[nn-4];ltr[nn-4]=""y"";nn=nn-4;")
            file.WriteLine("}else {}")
            file.WriteLine("if ((num==3)&&(nn<12)){")
            file.WriteLine("ltr[nn]=ltr[nn+4];ltr[nn+4]=""y"";nn=nn+4;")
            file.WriteLine("}else {}")
            file.WriteLine("lng1=lng1+1;}")
            file.WriteLine("xxww="""";")
            ' The sixteen loops then repaint every cell. The k-th character of the solved string
            ' maps to tile file number k; for example, a cell holding q shows 011.jpg.
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""0""){xxww=""a""+xw;document.getElementById(xxww).src=""01.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""1""){xxww=""a""+xw;document.getElementById(xxww).src=""02.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""2""){xxww=""a""+xw;document.getElementById(xxww).src=""03.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""3""){xxww=""a""+xw;document.getElementById(xxww).src=""04.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""4""){xxww=""a""+xw;document.getElementById(xxww).src=""05.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""5""){xxww=""a""+xw;document.getElementById(xxww).src=""06.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""6""){xxww=""a""+xw;document.getElementById(xxww).src=""07.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""7""){xxww=""a""+xw;document.getElementById(xxww).src=""08.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""8""){xxww=""a""+xw;document.getElementById(xxww).src=""09.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""9""){xxww=""a""+xw;document.getElementById(xxww).src=""010.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""q""){xxww=""a""+xw;document.getElementById(xxww).src=""011.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""w""){xxww=""a""+xw;document.getElementById(xxww).src=""012.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""e""){xxww=""a""+xw;document.getElementById(xxww).src=""013.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""r""){xxww=""a""+xw;document.getElementById(xxww).src=""014.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""t""){xxww=""a""+xw;document.getElementById(xxww).src=""015.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("xw=0;while(xw<=15){if(ltr[xw]==""y""){xxww=""a""+xw;document.getElementById(xxww).src=""016.jpg"";}else{}xw=xw+1;}")
            file.WriteLine("}")
            ' swmu makes the start button visible. The onld table stays hidden until the page has
            ' loaded and onload calls this function.
            file.WriteLine("function swmu(){document.getElementById('onld').style.visibility=""visible"";}")
            file.WriteLine("//--></script>")
            file.WriteLine("<style type=""text/css""><!--")
            file.WriteLine("a{text-decoration:none}")
            ' The page background is the colour chosen through ЦветФона, written as decimal R, G
            ' and B values.
            file.WriteLine("BODY{background-color:rgb(" & colorDLG.Color.R.ToString & "," & colorDLG.Color.G.ToString & "," & colorDLG.Color.B.ToString & ");}")
            file.WriteLine("BODY{scrollbar-face-color:#BFDEAE;scrollbar-arrow-color:#8A7777;scrollbar-track-color:#405669;scrollbar-shadow-color:#EEDD77;scrollbar-highlight-color:#FFFFFF;}")
            file.WriteLine("body{cursor:default}table{cursor:default}a{cursor:default}p{font-size:16pt}")
            file.WriteLine("#kom{font-size:14pt}")
            file.WriteLine("//--></style></head>")
            file.WriteLine("<body text=""#888800"" alink=""#FFEE77"" link=""#FFFF00"" vlink=""#EEFF00"" onload=""swmu()"">")
            file.WriteLine("<center>")
            ' The 4x4 table first shows the tiles in solved order. Cell i calls whatnumber(i) and
            ' holds the img with id "a" plus i, which is the id the script looks up.
            file.WriteLine("<table border=""0"" id=""io"" bgcolor=""#FFFFFF"" cellpadding=""0"" cellspacing=""0"">")
            file.WriteLine("<tr>")
            file.WriteLine("<td align=center onclick=""whatnumber(0)"" width=75><img src=""01.jpg"" alt="""" id=""a0""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(1)"" width=75><img src=""02.jpg"" alt="""" id=""a1""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(2)"" width=75><img src=""03.jpg"" alt="""" id=""a2""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(3)"" width=75><img src=""04.jpg"" alt="""" id=""a3""></td>")
            file.WriteLine("</tr><tr>")
            file.WriteLine("<td align=center onclick=""whatnumber(4)"" width=75><img src=""05.jpg"" alt="""" id=""a4""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(5)"" width=75><img src=""06.jpg"" alt="""" id=""a5""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(6)"" width=75><img src=""07.jpg"" alt="""" id=""a6""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(7)"" width=75><img src=""08.jpg"" alt="""" id=""a7""></td>")
            file.WriteLine("</tr><tr>")
            file.WriteLine("<td align=center onclick=""whatnumber(8)"" width=75><img src=""09.jpg"" alt="""" id=""a8""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(9)"" width=75><img src=""010.jpg"" alt="""" id=""a9""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(10)"" width=75><img src=""011.jpg"" alt="""" id=""a10""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(11)"" width=75><img src=""012.jpg"" alt="""" id=""a11""></td>")
            file.WriteLine("</tr><tr>")
            file.WriteLine("<td align=center onclick=""whatnumber(12)"" width=75><img src=""013.jpg"" alt="""" id=""a12""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(13)"" width=75><img src=""014.jpg"" alt="""" id=""a13""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(14)"" width=75><img src=""015.jpg"" alt="""" id=""a14""></td>")
            file.WriteLine("<td align=center onclick=""whatnumber(15)"" width=75><img src=""016.jpg"" alt="""" id=""a15""></td>")
            file.WriteLine("</tr></table>")
            file.WriteLine("<br>")
            ' Clicking the text in this table calls startt, which shuffles the board and starts
            ' the game.
            file.WriteLine("<table id=""onld"" cellpadding=0 cellspacing=0 style=""visibility:hidden"" bgcolor=white><tr><td>")
            file.WriteLine("<p onclick=""startt()"" title=""СТАРТ"">")
            file.WriteLine("<font color=""#FD1002""><b>&nbsp НАЧАТЬ ИГРУ &nbsp</b></font></p>")
            file.WriteLine("</td></tr></table>")
            file.WriteLine("</center>")
            file.WriteLine("<br>")
            file.WriteLine("<table border=0 cellpadding=0 cellspacing=0 bgcolor=black><tr><td>")
            file.WriteLine("<p id=""kom"">&nbsp Создано программой <a href=""http://www.puzzle-maker.example/""> ""пятнашки-развлекашки"" &nbsp</a>")
            file.WriteLine("</p></td></tr></table>")
            file.WriteLine("</body></html>")
            file.WriteLine("")
        Catch ex As Exception
            MsgBox("Ошибка записи в файл")
            If file IsNot Nothing Then file.Close()
            Exit Sub
        End Try

        file.Close()



        ' For example, C:\games\p.html gives C:\games\. If the path has no separator, InStrRev
        ' returns 0, pathjpg becomes "" and the tiles are saved relative to the current directory.
        Dim pathjpg As String
        ' This is the folder of the chosen HTML file, including the trailing separator. The tiles
        ' are saved there under the fixed names the page refers to.
        pathjpg = Mid(flhtml, 1, InStrRev(flhtml, IO.Path.DirectorySeparatorChar))
        ' This is the copy made in the create handler. The worker owns it and disposes it at the
        ' end.
        Dim bmpp As System.Drawing.Bitmap = e.Argument
        Dim tile As Bitmap
        Dim tileGraphics As Graphics
        Dim sourceTileWidth As Integer
        Dim sourceTileHeight As Integer
        Dim scaledWidth As Integer
        Dim scaledHeight As Integer


        If kvadratornot = True Then
            If bmpp.Width > bmpp.Height Then
                ' Square mode scales the shorter side to 500. For example, 800x600 gives
                ' scaledWidth = 667 and scaledHeight = 500. sourceTileWidth = 150 source pixels,
                ' which is 125 output pixels, so each tile is 125x125. On a wide picture only the
                ' left 600x600 square is used.
                scaledWidth = 500 * (bmpp.Width / bmpp.Height)
                scaledHeight = 500
                sourceTileWidth = CInt(bmpp.Height / 4)
                sourceTileHeight = sourceTileWidth
            Else
                ' A tall picture works the same way on its width. For example, 600x800 gives
                ' scaledHeight = 667 and sourceTileWidth = 150, so the tiles are 125x125 and come
                ' from the top 600x600 square.
                scaledWidth = 500
                scaledHeight = 500 / (bmpp.Width / bmpp.Height)
                sourceTileWidth = CInt(bmpp.Width / 4)
                sourceTileHeight = sourceTileWidth
            End If
            tile = New System.Drawing.Bitmap(125, 125)
        Else
            ' Free-shape mode scales the width to 500. For example, 800x600 gives scaledHeight =
            ' 375, sourceTileWidth = 200 and sourceTileHeight = 150. tileHeight = 94, so each tile
            ' is 125x94.
            Dim tileHeight As Integer
            scaledWidth = 500
            scaledHeight = 500 / (bmpp.Width / bmpp.Height)
            sourceTileWidth = CInt(bmpp.Width / 4)
            sourceTileHeight = CInt(bmpp.Height / 4)
            ' A picture more than 250 times wider than it is high makes tileHeight 0. Creating the
            ' Bitmap then throws outside any Try, and the error reaches RunWorkerCompleted as
            ' e.Error.
            tileHeight = 125 / (bmpp.Width / bmpp.Height)
            tile = New System.Drawing.Bitmap(125, tileHeight)
        End If


        ' One tile bitmap and one Graphics object are reused for all sixteen tiles. Each DrawImage
        ' redraws the tile before it is saved.
        tileGraphics = Graphics.FromImage(tile)

        Try
            tileGraphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            ' Each call draws the whole picture scaled to scaledWidth by scaledHeight, with the
            ' source shifted by a tile offset. Only the top-left corner fits on the tile bitmap, so
            ' that corner becomes the tile. The offsets must stay in source pixels
            ' (sourceTileWidth, sourceTileHeight), not output pixels.
            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(0, 0, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            ' Tiles are taken in row-major order, and tile k is saved as 0k.jpg, which matches the
            ' img src the page starts with in cell k-1.
            tile.Save(pathjpg & "01.jpg", ImageFormat.Jpeg)

            ' Column offsets are multiples of sourceTileWidth and row offsets are multiples of
            ' sourceTileHeight. For example, in free mode at 800x600, 06.jpg starts at source
            ' point (200, 150).
            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth, 0, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "02.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth * 2, 0, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "03.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth * 3, 0, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "04.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(0, sourceTileHeight, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "05.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth, sourceTileHeight, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "06.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth * 2, sourceTileHeight, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "07.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth * 3, sourceTileHeight, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "08.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(0, sourceTileHeight * 2, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "09.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth, sourceTileHeight * 2, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "010.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth * 2, sourceTileHeight * 2, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "011.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth * 3, sourceTileHeight * 2, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "012.jpg", ImageFormat.Jpeg)


            ' These four tiles form the bottom row, starting at sourceTileHeight * 3.
            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(0, sourceTileHeight * 3, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "013.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth, sourceTileHeight * 3, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "014.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth * 2, sourceTileHeight * 3, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            tile.Save(pathjpg & "015.jpg", ImageFormat.Jpeg)

            tileGraphics.DrawImage(bmpp, New Rectangle(0, 0, scaledWidth, scaledHeight), New Rectangle(sourceTileWidth * 3, sourceTileHeight * 3, bmpp.Width, bmpp.Height), GraphicsUnit.Pixel)
            ' The last tile is wiped to white after drawing, so 016.jpg is blank. The page script
            ' uses it for the empty cell, marked y.
            tileGraphics.Clear(Color.White)
            tile.Save(pathjpg & "016.jpg", ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox("Ошибка при создании пазлов игры пятнашки!", , "Картинки не созданы")
        End Try
        file.Dispose()
        tileGraphics.Dispose()
        bmpp.Dispose()
        tile.Dispose()

        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once DoWork has returned, whether it succeeded or not.
    ''' </summary>
    Private Sub bgWorker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker.RunWorkerCompleted

        ' Cleared so the next save dialog does not offer the last path.
        svflDLG.FileName = ""
        ' e.Error is set only by exceptions thrown outside DoWork's two Try blocks, such as
        ' creating the tile bitmap or its Graphics.
        If e.Error IsNot Nothing Then
            MsgBox("Ошибка при создании пазлов игры пятнашки!", , "Картинки не созданы")
        End If
        СоздатьФайлИгрыToolStripMenuItem.Enabled = True
        ВыбратьФайлИзображенияToolStripMenuItem.Enabled = True
    End Sub

    Private Sub НасТроечкаToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles НасТроечкаToolStripMenuItem.Click
        ' vybor holds vybor1, which the create handler reads at the start of each run, so a change
        ' here applies to the next game file created.
        vybor.ShowDialog()
    End Sub

End Class
