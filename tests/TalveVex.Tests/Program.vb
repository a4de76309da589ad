Imports System.Threading
Imports Xunit.Abstractions
Imports Xunit.Sdk

''' <summary>
''' Starts the program's own Sub Main once, on a thread of its own, as the program starts; the
''' tests then drive its form through the controls, on that thread.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable
    Public ReadOnly MainThread As Thread
    Public ReadOnly StartLocations As Point()

    Public Sub New()
        File.Delete(Path.Combine(Application.StartupPath, "TalveVex.txt"))
        File.Delete(Path.Combine(Application.StartupPath, "Err.log"))
        Xdo("mousemove 100 100")
        MainThread = New Thread(AddressOf Module1.Main)
        MainThread.SetApartmentState(ApartmentState.STA)
        MainThread.Start()
        ' Module1 (its form, and the hook's timer in it) must be made on the program's thread, so
        ' this thread reaches it only through lambdas, after the form is up; Shown has run _ReadIni
        ' once _OutType is set.
        Wait(Function() Application.OpenForms.Count > 0, 30)
        Wait(Function() _OutType IsNot Nothing, 30)
        StartLocations = Ui(Function() _FmLoc.ToArray)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If MainThread.IsAlive Then Ui(Sub() _FormSS.Close())
    End Sub
End Class

''' <summary>Runs the tests in the order of their names, so that the exit comes last.</summary>
Public Class ByName
    Implements ITestCaseOrderer
    Public Function OrderTestCases(Of T As ITestCase)(ByVal testCases As IEnumerable(Of T)) As IEnumerable(Of T) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(c) c.TestMethod.Method.Name)
    End Function
End Class

Public Module Helpers
    Public Sub Ui(ByVal a As Action)
        _FormSS.Invoke(a)
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(_FormSS.Invoke(f), T)
    End Function

    Public Function Wait(ByVal cond As Func(Of Boolean), Optional ByVal secs As Integer = 10) As Boolean
        Dim _End As Date = Now.AddSeconds(secs)
        Do Until Now > _End
            Try
                If cond() Then Return True
            Catch ex As Exception
            End Try
            Thread.Sleep(100)
        Loop
        Return False
    End Function

    ''' <summary>Keys and pointer as a user's, through xdotool.</summary>
    Public Sub Xdo(ByVal args As String)
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Thread.Sleep(300)
    End Sub
End Module
