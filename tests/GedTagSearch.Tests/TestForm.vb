Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The form behind the licence check: Load is never raised (it ends the process at the check), so the
''' folders and texts Load would set are set here, in a new temporary ini folder. Members are reached
''' by name: frm("txtTag11") is the control or field, frm.Run calls a method, frm.Press a handler.
''' </summary>
Friend Class TestForm
    Inherits FrmGedTagSearch

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "gts" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir & "/ged")
        Me("sIniDir") = Dir
        Me("sIniFile") = Dir & "\GedTagSearch.ini"
        Me("sExclFile") = Dir & "\ExclFileGts.txt"
        Me("sUgtsFile") = ""
        Run("GetLngData", True)
        Run("InitFormData")
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
    End Sub

    Default Public Property Item(sName As String) As Object
        Get
            Dim fi As FieldInfo = GetType(FrmGedTagSearch).GetField(sName, Flags)
            Return If(fi IsNot Nothing, fi.GetValue(Me), GetType(FrmGedTagSearch).GetProperty(sName, Flags).GetValue(Me))
        End Get
        Set(value As Object)
            GetType(FrmGedTagSearch).GetField(sName, Flags).SetValue(Me, value)
        End Set
    End Property

    Public Function Run(sName As String, ParamArray args() As Object) As Object
        Return GetType(FrmGedTagSearch).GetMethod(sName, Flags).Invoke(Me, args)
    End Function

    Public Sub Press(sHandler As String)
        Run(sHandler, Me, EventArgs.Empty)
    End Sub

    Public Function Ms(i As Integer) As String
        Return Me("lMs")(i)
    End Function

    Public ReadOnly Property Status As String
        Get
            Return Me("tssLabel").Text
        End Get
    End Property

    Public ReadOnly Property Results As String
        Get
            Return String.Join(vbLf, Items("lstResult"))
        End Get
    End Property

    Public Function Items(sName As String) As String()
        Return CType(Me(sName).Items, IEnumerable).Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>Fills search row n as a user does: record combos, then the tag boxes from left to right.</summary>
    Public Sub Row(n As Integer, sRec1 As String, sRec2 As String, ParamArray sTags() As String)
        Me("cmbRec" & n & "1").Text = sRec1
        Me("cmbRec" & n & "2").Text = sRec2
        For k As Integer = 0 To sTags.Length - 1
            Me("txtTag" & n & (k + 1)).Text = sTags(k)
        Next
    End Sub

    ''' <summary>Puts the test GEDCOM (and the given extra files) into the start folder ged\ and sets the form to it.</summary>
    Public Sub UseGed(ParamArray sExtra() As String)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "test.ged"), Dir & "/ged/test.ged", True)
        For Each s As String In sExtra
            Dim sFile As String = Dir & "/ged/" & s.Split("|"c)(0)
            Directory.CreateDirectory(Path.GetDirectoryName(sFile))
            File.WriteAllText(sFile, s.Substring(s.IndexOf("|"c) + 1))
        Next
        Me("txtStartFold").Text = Dir & "\ged\"
        Run("CheckStartFolderExists")
    End Sub

    ''' <summary>The status line as WriteTss shows a text.</summary>
    Public Function Tss(sTxt As String) As String
        Return " " & sTxt.TrimStart("!"c, "?"c)
    End Function

    ''' <summary>Starts as the user does with cmdStart, confirming; one file found is scanned at once.</summary>
    Public Function Search(Optional sFiNa As String = "test") As String
        Me("txtFiNa").Text = sFiNa
        If Me("txtStartFold").Text = "" Then UseGed()
        Using New Dialogs(DialogResult.Yes)
            Press("CmdStart_Click")
        End Using
        Return Results
    End Function
End Class

''' <summary>Answers each modal dialog the code opens while it lives, OK through its accept button as a click does, and keeps caption and text.</summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly oAnswer As DialogResult
    Private WithEvents oTimer As New Timer With {.Interval = 50}
    Private ReadOnly oAnswered As New HashSet(Of Form)

    Public Sub New(answer As DialogResult)
        oAnswer = answer
        oTimer.Start()
    End Sub

    Private Sub OTimer_Tick(sender As Object, e As EventArgs) Handles oTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso oAnswered.Add(f) Then
                Seen.Add(f.Text & "|" & f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f))
                If oAnswer = DialogResult.OK AndAlso f.AcceptButton IsNot Nothing Then f.BeginInvoke(New Action(AddressOf f.AcceptButton.PerformClick)) Else f.DialogResult = oAnswer
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        oTimer.Dispose()
    End Sub
End Class
