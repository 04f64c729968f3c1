Imports ClassLibrary.mdlCommon

''' <summary>
''' The place and size a form opens with. When ParentForm loads, Location and (when set)
''' ClientSize are applied to it and AfterFormLoad is raised.
''' </summary>
Public Class clsFormSettings
    Public Event AfterFormLoad()

    ''' <summary>
    ''' WithEvents hooks the Load event of whatever form is assigned, so ParentForm must be set
    ''' before that form loads.
    ''' </summary>
    Private WithEvents m_ofrmParent As Form
    Private m_sFormName As String
    Private m_sUserId As String
    Private m_ptLocation As Point
    ''' <summary>
    ''' Left as Size.Empty, the form keeps its own client size; Location has no such check and is
    ''' always applied.
    ''' </summary>
    Private m_szClient As Size

    Public Property ParentForm() As Form
        Get
            Return m_ofrmParent
        End Get
        Set(ByVal value As Form)
            m_ofrmParent = value
        End Set
    End Property

    Public Property FormName() As String
        Get
            Return m_sFormName
        End Get
        Set(ByVal value As String)
            m_sFormName = value
        End Set
    End Property

    Public Property UserId() As String
        Get
            Return m_sUserId
        End Get
        Set(ByVal value As String)
            m_sUserId = value
        End Set
    End Property

    Public Property Location() As Point
        Get
            Return m_ptLocation
        End Get
        Set(ByVal value As Point)
            m_ptLocation = value
        End Set
    End Property

    Public Property ClientSize() As Size
        Get
            Return m_szClient
        End Get
        Set(ByVal value As Size)
            m_szClient = value
        End Set
    End Property

    Private Sub m_ofrmParent_Load(ByVal sender As Object, ByVal e As EventArgs) Handles m_ofrmParent.Load
        Try
            ' Manual placement makes the form use Location instead of the position its
            ' StartPosition would choose.
            m_ofrmParent.StartPosition = FormStartPosition.Manual
            m_ofrmParent.Location = m_ptLocation
            If Not m_szClient.IsEmpty Then m_ofrmParent.ClientSize = m_szClient
            ' Raised only after the form is placed and sized; an exception before this line is
            ' logged and the event is skipped.
            RaiseEvent AfterFormLoad()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
End Class
