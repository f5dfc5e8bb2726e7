Partial Public Class frmeToolsReceive

    ''' <summary>
    ''' Keeps one shared form instance that is created on first use and created again after it is
    ''' disposed. The constructor builds empty data sets and lists. The receive methods clear and
    ''' refill them on each call. Dispose releases the designer components before the base form.
    ''' </summary>
    Public Shared Property DefInstance() As frmeToolsReceive
        Get
            ' A disposed instance is replaced, so a closed form is not handed back.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmeToolsReceive()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmeToolsReceive)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' The receive methods call dsClient.Clear and dsActivity.Clear before Fill, so these sets must
    ''' exist before either runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The sets and lists that the receive code fills, clears and disposes.
        dsTimeEntry = New DataSet : dsExpenseLog = New DataSet : dsClient = New DataSet
        dsEmployee = New DataSet : dsEmpVen = New DataSet : dsEmployeeCtn = New DataSet
        dsActivity = New DataSet : dsAccounts = New DataSet : dsExpense = New DataSet
        dsProject = New DataSet : dsBudget = New DataSet : dsFsid = New DataSet : dsFsd = New DataSet
        dsEFsid = New DataSet : dsEFsd = New DataSet
        dsEGID = New DataSet : dsEGD = New DataSet : dsAGID = New DataSet : dsAGD = New DataSet
        dsXGID = New DataSet : dsXGD = New DataSet
        MyEmployeeList = New ArrayList : MyEmployeeNExist = New ArrayList
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
