' Holds the event-argument types handed to completion handlers of asynchronous web-service calls,
' plus one handler delegate for most of them. Each args class receives the call's output values as
' an Object array, along with the error, cancellation flag and user state, which pass to
' AsyncCompletedEventArgs. Every typed property first calls RaiseExceptionIfNecessary, so reading
' a value after a failed or cancelled call throws instead of returning data. It then casts one
' fixed array slot to the property's type. The slot indices are the only link between the array's
' order and the properties, so whatever fills the array must use the same order.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace OnCore
    
    ''' <summary>
    ''' Completion data whose only typed output is a string in slot 0. DebuggerStepThrough makes the
    ''' debugger step over these members, and DesignerCategory("code") opens the class in code view
    ''' rather than a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw output values in the order the operation returned them. The constructor stores the
        ''' reference it is given, so the caller's array and this field are the same object.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The error, cancellation flag and state go to the base class, and
        ''' RaiseExceptionIfNecessary checks exactly these later.
        ''' </summary>
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' If Error is set, this throws a TargetInvocationException that wraps it; if
                ' Cancelled is true, it throws an InvalidOperationException. Either way the slot
                ' is never read.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 must hold a string. A Nothing results array fails here with a
                ' NullReferenceException, and an empty one with an IndexOutOfRangeException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three outputs: a success flag in slot 0, a submission index in slot 1 and error text in slot
    ''' 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Update_WSErecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType converts a Nothing slot to False, so a missing flag reads the same as a
                ' reported failure.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property SubmissionIndex() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing value in slot 1 converts to 0 rather than throwing, so 0 cannot be
                ' told apart from an absent index.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Errors sits behind the same guard. After a failed call the error text cannot be
                ' read here, and the base class's Error property has to be used instead.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Two outputs: the flag in slot 0 and error text in slot 1. Errors sits at a lower index here
    ''' than in classes with more values, so check the index whenever a getter is copied between
    ''' classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Update_Agent_CertificateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 here, not 2 as in the three-value classes.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three outputs: the flag in slot 0, certificate bytes in slot 1 and error text in slot 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_County_CertificateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property CountyCertificate() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the array held in slot 1 itself, so a caller that modifies the bytes
                ' changes what later reads of this property return.
                Return CType(Me.results(1),Byte())
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Error text follows the certificate bytes, at slot 2.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Four outputs: the flag at 0, a modification date at 1, document types at 2 and errors at 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_DoctypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property LastModifiedDate() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The date is passed through as the string the array holds; nothing here parses or
                ' validates it.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property DocTypes() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Document types arrive as a single string, and any splitting into entries is left
                ' to the caller.
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 3, because the date string pushes Errors one place further than in the
                ' three-value classes.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as Get_DoctypesCompletedEventArgs without the date, so DocTypes is in slot 1 and
    ''' Errors in slot 2 rather than 2 and 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_Deed_And_Mortgage_Doc_TypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property DocTypes() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 holds the document-type string in this layout.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The slot layout matches Get_DoctypesCompletedEventArgs: flag, date, document types and
    ''' errors at indices 0 to 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_Other_Required_Documents_For_Doc_TypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property LastModifiedDate() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property DocTypes() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Errors is last, at slot 3, as in the other four-value date layout.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three outputs: the flag at 0, recordable fields as one string at 1 and errors at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_RecordableFieldsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property RecordableFields() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The fields come back as one string; this class does no parsing.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike most classes here, slot 0 holds a DataSet rather than a success flag, and Errors is
    ''' in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_RequiredRecordableFieldsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot returns Nothing, so callers must check for a missing DataSet
                ' before touching its tables.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1, because no flag precedes the DataSet.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three outputs: the flag at 0, an enTransactionStatus at 1 and errors at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_Transaction_StatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property TransactionStatus() As enTransactionStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' CType to the enum does not check that the value is one of its named members, so
                ' an unlisted code comes through as a bare number.
                Return CType(Me.results(1),enTransactionStatus)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Five outputs: the flag at 0, the package XmlNode at 1, the signature flag at 2, the status
    ''' at 3 and errors at 4.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_PRIA_Package_No_ImagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property PriaPackage() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the stored node itself, so edits made through it are visible to later
                ' reads and to anyone else holding the array.
                Return CType(Me.results(1),System.Xml.XmlNode)
            End Get
        End Property
        
        Public ReadOnly Property DigitallySigned() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot reads as False, which is the same as an explicit unsigned answer.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property TransactionStatus() As enTransactionStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' Status sits at slot 3, between the signature flag and the errors.
                Return CType(Me.results(3),enTransactionStatus)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Here the error text comes before the data: the flag at 0, errors at 1 and blob bytes at 2,
    ''' the reverse of the certificate class's order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_PRIA_BlobCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1, not the last slot, so this Errors getter must not be copied from the
                ' other layouts unchanged.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property PriaBlob() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' The byte array is returned as stored, with no copy.
                Return CType(Me.results(2),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same slot order as Get_PRIA_BlobCompletedEventArgs, with the bytes again exposed as PriaBlob
    ''' in slot 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_Sent_PRIA_PackageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property PriaBlob() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 2 holds the bytes because Errors takes slot 1 in this layout.
                Return CType(Me.results(2),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same five-slot layout as the no-images variant: flag, package node, signature flag, status
    ''' and errors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_PRIA_PackageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property PriaPackage() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' The XmlNode in slot 1 is shared, not cloned, with the results array.
                Return CType(Me.results(1),System.Xml.XmlNode)
            End Get
        End Property
        
        Public ReadOnly Property DigitallySigned() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property TransactionStatus() As enTransactionStatus
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),enTransactionStatus)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Errors is the fifth value, at index 4.
                Return CType(Me.results(4),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three outputs: the flag at 0, the transaction status at 1 and errors at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Send_PRIA_Package_Via_EMailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property TransactionStatus() As enTransactionStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' Status is at slot 1 here because no package node precedes it.
                Return CType(Me.results(1),enTransactionStatus)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The flag in slot 0 is the only typed output, so when the call fails the error is available
    ''' only through the base class's Error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Return_PRIA_PackageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Six outputs: the flag at 0, the package node at 1, the clerk's transaction number at 2, the
    ''' signature flag at 3, the status at 4 and errors at 5.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Submit_PRIA_PackageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property PriaPackage() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Xml.XmlNode)
            End Get
        End Property
        
        Public ReadOnly Property ClerksTransactionNumber() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 2 converts to 0, which cannot be told apart from a real
                ' transaction number of zero.
                Return CType(Me.results(2),Integer)
            End Get
        End Property
        
        Public ReadOnly Property DigitallySigned() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property TransactionStatus() As enTransactionStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 4, after the signature flag.
                Return CType(Me.results(4),enTransactionStatus)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Errors is the sixth value, at index 5, the highest index used in this file.
                Return CType(Me.results(5),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three outputs: the flag at 0, fees as one string at 1 and errors at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_Transaction_FeesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property sTransactionFees() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Fees arrive as a single string, and any parsing into amounts is left to the
                ' caller.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three outputs: the flag at 0, transaction information as a string at 1 and errors at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Verify_TransactionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property TransactionInfo() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The information string is returned unparsed.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Four outputs: the flag at 0, the package node at 1, the signature flag at 2 and errors at 3.
    ''' There is no status slot, so Errors is at 3 rather than 4.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Agent_Document_RequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property PriaPackage() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Xml.XmlNode)
            End Get
        End Property
        
        Public ReadOnly Property DigitallySigned() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property Errors() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 3 because this layout has no transaction status.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
End Namespace

Namespace OnCore
    
    ''' <summary>
    ''' Each delegate fixes the handler signature for one completion event, pairing the sender with
    ''' the matching argument class above. Handlers should read typed properties only when e.Error
    ''' is Nothing and e.Cancelled is False, or be ready for the exception they throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Update_WSErecordCompletedEventHandler(ByVal sender As Object, ByVal e As Update_WSErecordCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Update_Agent_CertificateCompletedEventHandler(ByVal sender As Object, ByVal e As Update_Agent_CertificateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_County_CertificateCompletedEventHandler(ByVal sender As Object, ByVal e As Get_County_CertificateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_DoctypesCompletedEventHandler(ByVal sender As Object, ByVal e As Get_DoctypesCompletedEventArgs)
    
    ''' <summary>
    ''' The argument type decides which slot layout the handler sees, so handlers for different
    ''' operations are not interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_Deed_And_Mortgage_Doc_TypesCompletedEventHandler(ByVal sender As Object, ByVal e As Get_Deed_And_Mortgage_Doc_TypesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_Other_Required_Documents_For_Doc_TypesCompletedEventHandler(ByVal sender As Object, ByVal e As Get_Other_Required_Documents_For_Doc_TypesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_RecordableFieldsCompletedEventHandler(ByVal sender As Object, ByVal e As Get_RecordableFieldsCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers of this type get a DataSet as Result rather than a success flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_RequiredRecordableFieldsCompletedEventHandler(ByVal sender As Object, ByVal e As Get_RequiredRecordableFieldsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_Transaction_StatusCompletedEventHandler(ByVal sender As Object, ByVal e As Get_Transaction_StatusCompletedEventArgs)
    
    ''' <summary>
    ''' Takes the no-images argument class, a separate type from the one
    ''' Get_PRIA_PackageCompletedEventHandler takes even though both share a layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_PRIA_Package_No_ImagesCompletedEventHandler(ByVal sender As Object, ByVal e As Get_PRIA_Package_No_ImagesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_PRIA_BlobCompletedEventHandler(ByVal sender As Object, ByVal e As Get_PRIA_BlobCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_Sent_PRIA_PackageCompletedEventHandler(ByVal sender As Object, ByVal e As Get_Sent_PRIA_PackageCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_PRIA_PackageCompletedEventHandler(ByVal sender As Object, ByVal e As Get_PRIA_PackageCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Send_PRIA_Package_Via_EMailCompletedEventHandler(ByVal sender As Object, ByVal e As Send_PRIA_Package_Via_EMailCompletedEventArgs)
    
    ''' <summary>
    ''' The argument class exposes only a Boolean result, so handlers find failure details through
    ''' e.Error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Return_PRIA_PackageCompletedEventHandler(ByVal sender As Object, ByVal e As Return_PRIA_PackageCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers receive the six-value layout, including the clerk's transaction number.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Submit_PRIA_PackageCompletedEventHandler(ByVal sender As Object, ByVal e As Submit_PRIA_PackageCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Get_Transaction_FeesCompletedEventHandler(ByVal sender As Object, ByVal e As Get_Transaction_FeesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Verify_TransactionCompletedEventHandler(ByVal sender As Object, ByVal e As Verify_TransactionCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers receive the four-value layout without a transaction status.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub Agent_Document_RequestCompletedEventHandler(ByVal sender As Object, ByVal e As Agent_Document_RequestCompletedEventArgs)
    
End Namespace
