Imports System.Reflection

' The forms share mstrPath, the open forms and the message boxes: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared by the tests: a temp copy of the shipped data, and an answerer for the message boxes
''' that the program's paths end in, which would otherwise block a test under Xvfb.
''' </summary>
Public Module TestSupport

    ''' <summary>The test's own data files (tests/data), beside the test assembly.</summary>
    Public ReadOnly DataFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data") & "/"


    ''' <summary>A fresh temp folder holding a copy of PelneTix/data; the path ends in "/".</summary>
    Public Function ShippedDataCopy() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pelnetix-" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(folder)
        For Each f As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            If f.EndsWith(".xml") Or f.EndsWith(".xsd") Or f.EndsWith(".txg") Or f.EndsWith(".rtf") Or f.EndsWith(".ico") Then
                File.Copy(f, folder & Path.GetFileName(f))
            End If
        Next
        Return folder
    End Function

    ''' <summary>
    ''' Runs action on this thread, answering each message box it shows with answer; returns the
    ''' texts of the boxes in the order shown.
    ''' </summary>
    Public Function AnswerBoxes(ByVal answer As DialogResult, ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Dim seen As New HashSet(Of Form)
        WhileTicking(Sub()
                         For Each f As Form In Application.OpenForms
                             If f.GetType.Name = "MessageBoxForm" AndAlso seen.Add(f) Then
                                 Dim text As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                 shown.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                                 f.DialogResult = answer
                                 Exit For
                             End If
                         Next
                     End Sub, action)
        Return shown
    End Function

    ''' <summary>Runs action on this thread while a timer calls tick every 50 ms.</summary>
    Public Sub WhileTicking(ByVal tick As Action, ByVal action As Action)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub() tick()
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

End Module
