' Row class for the scan batch queue table that adds a read-only link from each row to its queue
' type record.
Imports System.ComponentModel

<Description("(tblScanBatchQueue table has no MS_Description Extended Property) - Individual Row Class for the tblScanBatchQueue Table")> _
Public Class cScanBatchQueue
   Inherits cBaseScanBatchQueue

   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub

   <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
   Public Sub New()
      MyBase.New()
   End Sub

#Region " Collection Items "
   Private _ParentScanBatchQueueType As cScanBatchQueueType = Nothing
   Public ReadOnly Property ParentScanBatchQueueType() As cScanBatchQueueType
      Get
         ' IDs of zero or below mean no type is set and yield Nothing; otherwise the type is
         ' looked up in GlobalClass.ScanBatchQueueTypes on every read.
         Return If(Me.ScanBatchQueueTypeID > 0, GlobalClass.ScanBatchQueueTypes(Me.ScanBatchQueueTypeID), Nothing)
      End Get
   End Property
#End Region

End Class
