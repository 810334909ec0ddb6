' Starts the application by registering the unhandled-exception manager, showing the main form and
' running a message loop that is tied to no form. Forms report opening and closing through AddForm
' and SubForm, and the application exits when that count returns to zero.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms


Friend Module ModuleMain

    Dim _NbrForms As Integer

    Public Sub Main()

        DataGrid_DataSet_DataTable.ExceptionHandler.UnhandledExceptionManager.AddHandler(False)
        Dim f As New frmMain()
        f.Show()
        ' With no form passed to Run, closing frmMain alone does not end the loop; only SubForm
        ' reaching zero calls Application.Exit.
        Application.Run()

    End Sub

    Public Sub AddForm()

        _NbrForms += 1


    End Sub

    Public Sub SubForm()

        _NbrForms -= 1
        If _NbrForms = 0 Then
            Application.Exit()
        End If

    End Sub


    Private _frmMain As frmMain
    Public Property frmMainRef() As Form
        Get

            Return _frmMain

        End Get
        Set(ByVal Value As Form)

            ' CType throws InvalidCastException unless Value is a frmMain or Nothing.
            _frmMain = CType(Value, frmMain)

        End Set
    End Property

    Private _frmDataGrid As frmDataGrid
    Public Property frmDataGridRef() As Form
        Get
            Return _frmDataGrid
        End Get
        Set(ByVal Value As Form)
            _frmDataGrid = CType(Value, frmDataGrid)
        End Set
    End Property

End Module
