' A stand-in for the accounting service SDK's DataService and QueryService, written for this project.
' The calls go to the local replacement of the service (LocalService.vb), in process, one store per company.
Imports System.Collections.ObjectModel
Imports Intuit.Ipp.Data

Namespace Intuit.Ipp.DataService

    ''' <summary>Adds, changes, deletes and reads entities of the context's company.</summary>
    Partial Public Class DataService
        Private ReadOnly _context As Global.Intuit.Ipp.Core.ServiceContext

        Public Sub New(context As Global.Intuit.Ipp.Core.ServiceContext)
            _context = context
        End Sub

        Public Function Add(Of T As IEntity)(entity As T) As T
            Return CType(Global.Intuit.Ipp.LocalService.Store.ForContext(_context).Add(entity), T)
        End Function

        Public Function Update(Of T As IEntity)(entity As T) As T
            Return CType(Global.Intuit.Ipp.LocalService.Store.ForContext(_context).Update(entity), T)
        End Function

        Public Function Delete(Of T As IEntity)(entity As T) As T
            Return CType(Global.Intuit.Ipp.LocalService.Store.ForContext(_context).Delete(entity), T)
        End Function


        ''' <summary>The active entities of entity's type, from startPosition (1-based), at most maxResults.</summary>
        Public Function FindAll(Of T As IEntity)(entity As T, Optional startPosition As Integer = 1, Optional maxResults As Integer = 500) As ReadOnlyCollection(Of T)
            Dim q = "SELECT * FROM " & entity.GetType().Name & " STARTPOSITION " & startPosition & " MAXRESULTS " & maxResults
            Return New ReadOnlyCollection(Of T)(Global.Intuit.Ipp.LocalService.Store.ForContext(_context).Query(q, entity.GetType()).Cast(Of T)().ToList())
        End Function
    End Class

End Namespace

Namespace Intuit.Ipp.QueryFilter

    Public Enum QueryOperationType
        query = 0
    End Enum

    ''' <summary>Runs the service's query language (SELECT * / COUNT(*) FROM entity [WHERE ...] [ORDERBY ...] [STARTPOSITION n] [MAXRESULTS n]).</summary>
    Partial Public Class QueryService(Of T)
        Private ReadOnly _context As Global.Intuit.Ipp.Core.ServiceContext

        Public Sub New(context As Global.Intuit.Ipp.Core.ServiceContext)
            _context = context
        End Sub

        ''' <summary>The entities that match; a COUNT(*) query returns none.</summary>
        Public Function ExecuteIdsQuery(idsQuery As String, Optional queryOperationType As QueryOperationType = QueryOperationType.query) As ReadOnlyCollection(Of T)
            Return New ReadOnlyCollection(Of T)(Global.Intuit.Ipp.LocalService.Store.ForContext(_context).Query(idsQuery, GetType(T)).Cast(Of T)().ToList())
        End Function

    End Class

End Namespace
