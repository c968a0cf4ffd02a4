Imports System
Imports System.IO
Imports System.Reflection

''' <summary>
''' Determines and exposes the executing path
''' so that configuration file can be read and
''' written strait away from there.
''' </summary>
Public Class AppLocation
	Dim exeFile As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase
	Dim fi As System.IO.FileInfo
	Dim ePath As String

	''' <summary>
	''' Will hold the folder location of the executing
	''' assembly.
	''' </summary>
	Public ReadOnly Property ExecutingPath() As String
		Get
			Return ePath
		End Get
	End Property

#Region "constructor"
	''' <summary>
	''' When constructed will get the full location to
	''' store and retrieve settings from.
	''' </summary>
	Public Sub New()
		exeFile = New Uri(exeFile).LocalPath
		fi = New System.IO.FileInfo(exeFile)
		ePath = fi.FullName.Replace(fi.Name, "")
		ePath = ePath.Remove(ePath.Length - 1, 1)
	End Sub
#End Region

End Class
