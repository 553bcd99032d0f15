Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel

''' <summary>Starts Excel as the example does, and answers the message boxes a click raises.</summary>
Friend Module Host

    ''' <summary>The example's start on a workbook file made of the given records (a new workbook when none).</summary>
    Function Start(Optional ByVal records As String() = Nothing, Optional ByVal version As String = "14.0", Optional ByVal language As String = "en") As ExcelWindow
        ' Writes the requested language into the registry before Excel starts, so the add-in comes
        ' up in that language. HostTest.Dispose later puts back whatever value was there before
        ' the test.
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue2", language)
        ' A new Excel process starts with the add-in's Shared and module state at its defaults.
        ThisAddIn.menuacik = False
        ThisAddIn.AOT = False
        ' Shared fields keep their values between tests in the same test process, so a previous
        ' test's flags would otherwise carry over.
        Ribbon1.brw1 = False
        Ribbon1.brw2 = False
        ' Every static non-public field of Waterfall is set back to its default by reflection. An
        ' array becomes a fresh array of the same element type with the same length in each
        ' dimension, so a 50 by 10 array becomes a new 50 by 10 array. A value type gets its zero
        ' value, and any other reference becomes Nothing.
        For Each field In GetType(ThisAddIn).Assembly.GetType("JalsaTia.Waterfall").GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
            Dim value = field.GetValue(Nothing)
            If TypeOf value Is Array Then
                Dim old = CType(value, Array)
                field.SetValue(Nothing, Array.CreateInstance(old.GetType().GetElementType(), Enumerable.Range(0, old.Rank).Select(Function(d) old.GetLength(d)).ToArray()))
            ElseIf field.FieldType.IsValueType Then
                field.SetValue(Nothing, Activator.CreateInstance(field.FieldType))
            Else
                field.SetValue(Nothing, Nothing)
            End If
        Next
        Dim path As String = Nothing
        If records IsNot Nothing Then
            path = IO.Path.GetTempFileName()
            ' Records are written one per line with every pipe turned into a tab, so "cell|A1|n|5"
            ' becomes four tab-separated fields; a field therefore cannot contain a pipe itself.
            IO.File.WriteAllLines(path, records.Select(Function(r) r.Replace("|", vbTab)))
        End If
        Dim window = ExcelHost.Program.Start(path, version)
        If path IsNot Nothing Then IO.File.Delete(path)
        Return window
    End Function

    ReadOnly Property App As Microsoft.Office.Interop.Excel.Application
        Get
            Return Globals.ThisAddIn.Application
        End Get
    End Property

    ReadOnly Property Sheet As Worksheet
        Get
            ' ActiveSheet is late bound, so the conversion to Worksheet fails while a chart sheet
            ' is active. The new-sheet test therefore reads App.ActiveSheet as a Chart instead.
            Return App.ActiveSheet
        End Get
    End Property

    Sub Click(ByVal button As Microsoft.Office.Tools.Ribbon.RibbonButton)
        button.PerformClick()
    End Sub

    ''' <summary>Runs an action and closes each modal window it opens, returning their texts.</summary>
    Function Modals(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        ' A Windows Forms timer ticks through the message loop, and a modal dialog opened inside
        ' action runs its own loop, so a tick can close the dialog that keeps action from
        ' returning.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' OpenForms is copied first because closing a form removes it
                                   ' from that collection while the loop is running.
                                   For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal Then
                                           seen.Add(FormText(f))
                                           If answer IsNot Nothing Then
                                               answer(f)
                                           Else
                                               f.DialogResult = DialogResult.OK
                                               f.Close()
                                           End If
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            ' Stopped in Finally so that no tick closes windows after action has ended, even when
            ' action throws.
            timer.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>A form's caption and the texts it shows.</summary>
    Function FormText(ByVal f As Form) As String
        Dim texts As New List(Of String) From {f.Text}
        For Each c As Control In f.Controls
            texts.Add(c.Text)
        Next
        ' Private string fields declared on the form's own type are read as well, which catches
        ' text that a form keeps without showing it in a direct child control.
        For Each fi In f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String))
            texts.Add(CStr(fi.GetValue(f)))
        Next
        ' Null and empty texts are dropped before joining: a caption "Error", a label "Bad" and a
        ' blank button give "Error|Bad".
        Return String.Join("|", texts.Where(Function(t) Not String.IsNullOrEmpty(t)))
    End Function
End Module

''' <summary>Puts the user's stored language back after each test.</summary>
Public MustInherit Class HostTest
    Implements IDisposable

    ''' <summary>
    ''' Read when the test object is created, before its body calls Host.Start. It is Nothing when
    ''' either the key or the value is absent.
    ''' </summary>
    Private ReadOnly languageBefore As Object = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue2", Nothing)

    Public Sub Dispose() Implements IDisposable.Dispose
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("JalsaTia")
            ' If there was no earlier value, the value Host.Start wrote is deleted, and no error
            ' is raised if it is already gone. Otherwise the old value is written back.
            If languageBefore Is Nothing Then key.DeleteValue("JalsaTiaValue2", False) Else key.SetValue("JalsaTiaValue2", languageBefore)
        End Using
    End Sub
End Class
