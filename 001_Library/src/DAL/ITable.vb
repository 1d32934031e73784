Imports System.Data
Namespace DAL
''' <summary>
''' Table interface
''' </summary>
Public Interface ITable
#Region "Properties"
    ''' <summary>
    ''' Table DataTable
    ''' </summary>
    ReadOnly Property DefaultDataTable() As DataTable
    ''' <summary>
    ''' Table DataView
    ''' </summary>
    ReadOnly Property DefaultDataView() As DataView
    ''' <summary>
    ''' Table BindingSource
    ''' </summary>
    ReadOnly Property DefaultBindingSource() As BindingSource
#End Region

#Region "Methods"
    ''' <summary>
    ''' Load table data
    ''' </summary>
    ''' <param name="strCommandText">SQL Command text</param>
    ''' <param name="bIsTableUpdatable">Is data table updatable</param>
    ''' <returns>Number of data rows</returns>
    Function Load(ByVal strCommandText As String, ByVal bIsTableUpdatable As Boolean) As Integer
    ''' <summary>
    ''' Refresh table data
    ''' </summary>
    ''' <returns>Number of data rows</returns>
    Function Refresh(ByVal bPreserveChanges As Boolean) As Integer
    ''' <summary>
    ''' Save table changes
    ''' </summary>
    Function Save() As Integer
    ''' <summary>
    ''' Clear table
    ''' </summary>
    Sub Clear()
#End Region
End Interface
End Namespace
