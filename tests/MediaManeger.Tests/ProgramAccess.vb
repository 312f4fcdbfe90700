Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the program's own main form (the default instance that dlgZoom also talks to) and reaches
''' the Friend and Private members of its parts by reflection. Each test gets a new main form, which
''' is disposed after the test.
''' </summary>
Public MustInherit Class ProgramAccess
    Implements IDisposable

    Private Const ALL As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    Private ReadOnly m_Forms As Object
    Protected ReadOnly m_Form As Form
    Protected ReadOnly m_Frame As MediaManeger.ucMainFrame

    Protected Sub New()
        Dim pMyProject As Type = GetType(MediaManeger.ucMainFrame).Assembly.GetType("MediaManeger.My.MyProject")
        m_Forms = pMyProject.GetProperty("Forms", ALL).GetValue(Nothing)
        m_Form = m_Forms.GetType().GetProperty("frmMediaManager", ALL).GetValue(m_Forms)
        m_Form.Show()
        Application.DoEvents()
        m_Frame = GetField(m_Form, "UcMainFrame1")
    End Sub

    ''' <summary>
    ''' A field by its name; a WithEvents field is found under its backing name with "_".
    ''' </summary>
    Protected Shared Function GetField(ByVal pObject As Object, ByVal pName As String) As Object
        Dim pField As FieldInfo = pObject.GetType().GetField(pName, ALL)
        If pField Is Nothing Then pField = pObject.GetType().GetField("_" & pName, ALL)
        Return pField.GetValue(pObject)
    End Function

    Protected Shared Sub SetField(ByVal pObject As Object, ByVal pName As String, ByVal pValue As Object)
        pObject.GetType().GetField(pName, ALL).SetValue(pObject, pValue)
    End Sub

    Protected Shared Function CallMember(ByVal pObject As Object, ByVal pName As String, ByVal ParamArray pArgs() As Object) As Object
        Return pObject.GetType().GetMethod(pName, ALL).Invoke(pObject, pArgs)
    End Function

    ''' <summary>
    ''' Runs the message loop for a while, so that timers tick and the player reports its states.
    ''' </summary>
    Protected Shared Sub Pump(ByVal pMilliseconds As Integer)
        Dim pClock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do While pClock.ElapsedMilliseconds < pMilliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>
    ''' Writes a clip that holds only the header from which the player reads its length: an MP4 with
    ''' moov/mvhd at time scale 1000, or an AVI with avih at 100000 microseconds a frame.
    ''' </summary>
    Protected Shared Sub WriteClip(ByVal pFileName As String, ByVal pSeconds As Integer)
        Dim pBytes As New List(Of Byte)
        If pFileName.EndsWith(".avi") Then
            pBytes.AddRange(Text.Encoding.ASCII.GetBytes("RIFF" & New String(" "c, 4) & "AVI LIST" & New String(" "c, 4) & "hdrlavih"))
            pBytes.AddRange(BitConverter.GetBytes(56))
            pBytes.AddRange(BitConverter.GetBytes(100000))
            pBytes.AddRange(New Byte(11) {})
            pBytes.AddRange(BitConverter.GetBytes(pSeconds * 10))
            pBytes.AddRange(New Byte(35) {})
        Else
            pBytes.AddRange(New Byte() {0, 0, 0, 36})
            pBytes.AddRange(Text.Encoding.ASCII.GetBytes("moov"))
            pBytes.AddRange(New Byte() {0, 0, 0, 28})
            pBytes.AddRange(Text.Encoding.ASCII.GetBytes("mvhd"))
            pBytes.AddRange(New Byte(11) {})
            pBytes.AddRange(BigEndian(1000))
            pBytes.AddRange(BigEndian(pSeconds * 1000))
        End If
        IO.File.WriteAllBytes(pFileName, pBytes.ToArray())
    End Sub

    Private Shared Function BigEndian(ByVal pValue As Integer) As Byte()
        Dim pBytes() As Byte = BitConverter.GetBytes(pValue)
        Array.Reverse(pBytes)
        Return pBytes
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Forms.GetType().GetProperty("frmMediaManager", ALL).SetValue(m_Forms, Nothing)
    End Sub
End Class
