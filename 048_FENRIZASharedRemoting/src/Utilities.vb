Imports System.Data.Common
Public Module Utilities

#Region " Convert Helpers "
	'----------------------------------------------------------------------------------------------------------------
	'CORE OBJECT BUILDERS
	'Like all of the "core objects" (PTGCSCore, CS Shared, FENRIZA Shared) there will be a "class built" to put values in
	'Types can be anything except for things that will then call other fill commands--such as collections (unless we use
	'TPL to handle recursivly filling collections below us). 
	'---------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' This function abstracts the process of fill any "core object" with the contents of a reader
	''' IMPORTANT: Core Objects ALSO need to be always in the FENRIZA.Shared namespace as well as the PTGCSCore namespace
	''' </summary>
	''' <typeparam name="T"></typeparam>
	''' <param name="reader"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function ReaderToCoreObject(Of T As New)(ByVal reader As DbDataReader) As T
		' Created up front, so a null reader or an empty result returns a
		' default-constructed T rather than Nothing.
		Dim theObject As New T
		Try
			If reader IsNot Nothing Then
				' The builder is made once from the reader, before any row is read.
				Dim Builder = FENRIZA.Shared.DynamicBuilder(Of T).CreateBuilder(reader)
				' Only the first row is used, and any further rows are left unread.
				If reader.Read() Then
					theObject = Builder.Build(reader)
				End If
				' The reader is closed here, so callers must not read from it afterwards.
				reader.Close()
			End If
		Catch ex As Exception
			Throw
		End Try
		Return theObject
	End Function

	''' <summary>
	''' This function abstracts the process of fill any "core object collection" with the contents of a reader
	''' IMPORTANT: Core Objects and Collections ALSO need to be always in the FENRIZA.Shared namespace as well as the PTGCSCore namespace
	''' </summary>
	''' <typeparam name="T"></typeparam>
	''' <typeparam name="R"></typeparam>
	''' <param name="reader"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function ReaderToCoreObjectCollection(Of R As {New, IList(Of T)}, T)(ByVal reader As DbDataReader) As R
		' A null reader yields an empty R. If building a row throws, the error goes to the
		' caller and no partial list is returned.
		Dim theObject As New R
		Try
			If reader IsNot Nothing Then
				' One builder serves every row of the reader.
				Dim Builder = FENRIZA.Shared.DynamicBuilder(Of T).CreateBuilder(reader)
				While reader.Read()
					theObject.Add(Builder.Build(reader))
				End While
				' Closed here as well, so the caller cannot reuse the reader.
				reader.Close()
			End If
		Catch ex As Exception
			Throw
		End Try
		Return theObject
	End Function

	'----------------------------------------------------------------------------------------------------------------
	' Shared Remoting Helpers
	' Each core object an have one of these special ways of helping to automate the defining of objects. Or they may
	' not have any. So far all of these have such a helper.

	'Shared Remoting Convert Helpers (Used to CONVERT IN PTGCSShared)
	'---------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' the following allows the full FENRIZA object to be built now while still having a PTGCSShared as well as CS Shared Library
	''' </summary>
	''' <typeparam name="R"></typeparam>
	''' <typeparam name="T"></typeparam>
	''' <param name="reader"></param>
	''' <param name="addhandlers"></param>
	''' <param name="parent"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function ReaderToFENRIZAObjectCollection(Of R As {New, IList(Of T)}, T)(ByVal reader As DbDataReader, ByVal addhandlers As System.Reflection.MethodInfo, ByVal parent As Object) As R
		Dim theObject As New R
		Try
			If reader IsNot Nothing Then
				' Works like the core collection builder, except that this builder also
				' receives addhandlers and parent, and errors go to the caller.
				Dim Builder = FENRIZA.Shared.DynamicBuilder(Of T).CreateFENRIZABuilder(reader, addhandlers, parent)
				While reader.Read()
					theObject.Add(Builder.Build(reader))
				End While
				reader.Close()
			End If
		Catch ex As Exception
			Throw

		End Try
		Return theObject
	End Function

#End Region

End Module
