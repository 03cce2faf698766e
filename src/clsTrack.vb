''' <summary>
''' Holds one track's name, track number and disc number; clsTrack_v1 has the same shape, and
''' clsTracks_v1 keeps those in an ArrayList in insertion order for counting and enumeration.
''' </summary>
Public Class clsTrack
	Public intDiscNumber As Integer
	Public intTrackNumber As Integer
	Public strTrackame As String

	Sub New(p_strTrackame As String, p_intTrackNumber As Integer, p_intDiscNumber As Integer)
		intDiscNumber = p_intDiscNumber
		intTrackNumber = p_intTrackNumber
		strTrackame = p_strTrackame
	End Sub

End Class

Public Class clsTrack_v1
	Public intDiscNumber As Integer
	Public intTrackNumber As Integer
	Public strTrackame As String

	''' <summary>
	''' Arguments come as name, track, disc, while the fields are assigned disc first, so callers
	''' must follow the parameter order, not the field order.
	''' </summary>
	Sub New(p_strTrackame As String, p_intTrackNumber As Integer, p_intDiscNumber As Integer)
		intDiscNumber = p_intDiscNumber
		intTrackNumber = p_intTrackNumber
		strTrackame = p_strTrackame
	End Sub

End Class

Public Class clsTracks_v1
	Implements Collections.IEnumerable

	''' <summary>
	''' An untyped list: enumeration yields Object, so consumers must cast items to clsTrack_v1.
	''' </summary>
	Private m_arrTrack As Collections.ArrayList

	Sub New()
		m_arrTrack = New Collections.ArrayList
	End Sub

	Sub Add(strTrackame As String, intTrackNumber As Integer, intDiscNumber As Integer)
		m_arrTrack.Add(New clsTrack_v1(strTrackame, intTrackNumber, intDiscNumber))
	End Sub

	Public Function Count() As Integer
		Return m_arrTrack.Count
	End Function

	Public Function GetEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
		Dim ie As Collections.IEnumerator
		ie = m_arrTrack.GetEnumerator
		Return ie
	End Function

End Class
