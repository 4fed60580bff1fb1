Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program keeps its word list in mycode's shared arrays and reads its files from the
''' working directory, so each test starts in a new folder with that state reset, and closes
''' what it opened.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Private timers As New List(Of Timer)
    Private folder As String = Path.Combine(Path.GetTempPath(), "mftest" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(folder)
        ChDir(folder)
        ResetState()
    End Sub

    Public Sub ResetState()
        MaxData = -1 : WordFile = "" : answers = "" : Score = 0 : questions = 0
        For Each a As Array In New Array() {DataK, DataH, DataE, DataEg, DataEgCount, DataScore}
            Array.Clear(a, 0, a.Length)
        Next
        mylanguage = 1 : fontscale = 1 : quizlength = 2 : retestbias = 2 : flashing = 0
        nothreads = 1 : minprob = -999 : maxprob = 999 : mysearch = Nothing : threadans = -1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each t As Timer In timers
            t.Dispose()
        Next
        Dim forms As New List(Of Form)
        For Each f As Form In Application.OpenForms
            forms.Add(f)
        Next
        For Each f As Form In forms
            f.Dispose()
        Next
        ChDir(Path.GetTempPath())
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>Writes a word list in UTF-16, the encoding the program appends in.</summary>
    Public Function WriteList(ByVal ParamArray lines() As String) As String
        Dim f As String = Path.Combine(CurDir(), "words.txt")
        File.WriteAllLines(f, lines, Text.Encoding.Unicode)
        Return f
    End Function

    ''' <summary>Opens the main form as the program does and loads the list through loadFile.</summary>
    Public Function StartOn(ByVal list As String) As MouseFlash
        WordFile = list
        Dim f As New MouseFlash()
        f.Show()
        f.loadFile(list)
        Return f
    End Function

    ''' <summary>Clicks the tray menu's entry with this text, as a user does.</summary>
    Public Sub Menu(ByVal f As MouseFlash, ByVal text As String)
        Dim item As MenuItem = FindItem(f.NotifyIcon1.ContextMenu.MenuItems, text)
        Assert.NotNull(item)
        item.PerformClick()
    End Sub

    Private Function FindItem(ByVal items As Menu.MenuItemCollection, ByVal text As String) As MenuItem
        For Each m As MenuItem In items
            If NCoreGetItem(m.Text, "/", 0).Trim() = text Then Return m
            Dim found As MenuItem = FindItem(m.MenuItems, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs act on each modal window (message box, input box, file dialog, quiz) opened from now
    ''' on, once it is open.
    ''' </summary>
    Public Sub WhenShown(ByVal act As Action(Of Form))
        Dim seen As New List(Of Form)
        For Each f As Form In Application.OpenForms
            seen.Add(f)
        Next
        Dim t As New Timer()
        t.Interval = 200
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If Not seen.Contains(f) And f.Modal And f.Visible Then
                                       seen.Add(f)
                                       act(f)
                                       Exit Sub
                                   End If
                               Next
                           End Sub
        t.Start()
        timers.Add(t)
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T And Not f.IsDisposed Then Return f
        Next
        Return Nothing
    End Function

    ''' <summary>Types text into a dialog's empty box and presses its button.</summary>
    Public Sub Answer(ByVal d As Form, ByVal text As String, ByVal button As String)
        For Each c As Control In d.Controls
            If TypeOf c Is TextBox Or (TypeOf c Is ComboBox And c.Text = "") Then c.Text = text
        Next
        For Each c As Control In d.Controls
            If c.Text = button Then CType(c, Button).PerformClick()
        Next
    End Sub

    Public Function Field(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>Calls one of the form's own handlers, as its timer or control would.</summary>
    Public Sub Fire(ByVal o As Object, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        o.GetType.GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, New Object() {o, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Raises a control's Click, as a mouse click does, even while it is hidden.</summary>
    Public Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub
End Class
