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

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Forms.GetType().GetProperty("frmMediaManager", ALL).SetValue(m_Forms, Nothing)
    End Sub
End Class
