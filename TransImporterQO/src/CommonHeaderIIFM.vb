Option Strict Off
Option Explicit On

''' <summary>
''' The header row state shared by the sales and purchase header builders and the mapping previews:
''' the fields of the row the current transaction header was taken from, and the column index arrays
''' of the transaction (t) and split (s) lines, copies of CommonHeadingsM.TheNdxAR.
''' </summary>
Module CommonHeaderIIFM
    Public TrnsFlds() As String
    Public tNdxAR As Object
    Public sNdxAR As Object
End Module
