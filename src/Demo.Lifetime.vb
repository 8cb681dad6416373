' Builds the form's controls on construction; disposal releases designer components, stops
' m_pDemo2Thread if alive, then calls SN_Shutdown(-1) before base disposal.
Imports System.Collections

Partial Public Class Demo
	Inherits System.Windows.Forms.Form

	Private m_cmbSource As New ArrayList
	Private m_cmbDVIOut As New ArrayList
	Private m_cmbMergeFields As New ArrayList
	Private m_lstBoards As New ArrayList

	Public Sub New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		' Exceptions from the thread check or abort are swallowed, so SN_Shutdown and base
		' disposal still run.
		Try
			If m_pDemo2Thread.IsAlive Then
				m_pDemo2Thread.Abort()
				m_pDemo2Thread.Join()
			End If
		Catch ex As Exception
		End Try

		Call SN_Shutdown(-1)
		MyBase.Dispose(disposing)
	End Sub

End Class
