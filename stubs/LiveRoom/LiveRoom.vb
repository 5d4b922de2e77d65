''' <summary>
''' Stand-in for the live room's page, which Mono's WebBrowser cannot run. It creates the real
''' MainForm (its launch parameter is this program's first argument, as the Projector's own), runs it,
''' and makes the page's window.external calls in-process: each line "methodName arg1 arg2 ..." read
''' from standard input calls that public method of the form on its UI thread ("wait ms" pauses).
''' Each call is printed, and what it threw.
''' </summary>
Public Module LiveRoom
    Private ReadOnly loaded As New Threading.ManualResetEvent(False)

    Public Sub Main()
        Dim room As New Projector.MainForm()
        AddHandler room.Load, Sub() loaded.Set()
        Dim page As New Threading.Thread(Sub() callsFromPage(room))
        page.IsBackground = True
        page.Start()
        Windows.Forms.Application.Run(room)
    End Sub

    Private Sub callsFromPage(ByVal room As Projector.MainForm)
        loaded.WaitOne()
        Dim parser As New FileIO.TextFieldParser(Console.In)
        parser.SetDelimiters(" ")
        parser.HasFieldsEnclosedInQuotes = True
        While Not parser.EndOfData
            Dim fields() As String = parser.ReadFields()
            If fields Is Nothing OrElse fields.Length = 0 OrElse fields(0) = "" Then Continue While
            Console.WriteLine("call: " & String.Join(" ", fields))
            If fields(0) = "wait" Then
                Threading.Thread.Sleep(CInt(fields(1)))
                Continue While
            End If
            Dim args(fields.Length - 2) As Object
            Array.Copy(fields, 1, args, 0, args.Length)
            Try
                room.Invoke(Sub() CallByName(room, fields(0), CallType.Method, args))
            Catch ex As Exception
                Console.WriteLine("threw: " & If(ex.InnerException, ex).ToString())
            End Try
        End While
        Console.WriteLine("end of calls")
    End Sub
End Module
