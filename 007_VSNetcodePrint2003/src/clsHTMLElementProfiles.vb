' Keeps clsHTMLElementProfile objects in a DictionaryBase keyed by element name. Most members have
' two overloads, one taking the name and one taking the profile itself; the profile overloads use
' its ElementName as the key.
Option Strict Off
Option Explicit On 

Friend Class clsHTMLElementProfiles

  Inherits System.Collections.DictionaryBase

  ''' <summary>
  ''' A duplicate or Nothing name makes the underlying Hashtable throw, so each name can be added
  ''' only once; use Item to replace an existing entry.
  ''' </summary>
  Public Sub Add(ByVal HTMLElementProfile As clsHTMLElementProfile)
    Dictionary.Add(HTMLElementProfile.ElementName, HTMLElementProfile)
  End Sub

  Public Sub Add(ByVal ElementName As String, ByVal Before As Integer, ByVal InsideStart As Integer, _
                 ByVal InsideEnd As Integer, ByVal After As Integer, ByVal Indent As Boolean, ByVal Format As Boolean)
    Dictionary.Add(ElementName, New clsHTMLElementProfile(ElementName, Before, InsideStart, InsideEnd, After, Indent, Format))
  End Sub

  Public Sub Remove(ByVal ElementName As String)
    Dictionary.Remove(ElementName)
  End Sub

  Public Sub Remove(ByVal HTMLElementProfile As clsHTMLElementProfile)
    Dictionary.Remove(HTMLElementProfile.ElementName)
  End Sub

  Public Function Contains(ByVal HTMLElementProfile As clsHTMLElementProfile) As Boolean
    Return Dictionary.Contains(HTMLElementProfile.ElementName)
  End Function

  ''' <summary>
  ''' Lookups use the default case-sensitive Hashtable comparer, so "TD" and "td" are different
  ''' keys.
  ''' </summary>
  Public Function Contains(ByVal ElementName As String) As Boolean
    Return Dictionary.Contains(ElementName)
  End Function

  Public Sub RemoveAll()
    Dictionary.Clear()
  End Sub

  Public Function Keys() As System.Collections.ICollection
    Return Dictionary.Keys()
  End Function


  ''' <summary>
  ''' Get returns Nothing for a name that is not present. Set adds or replaces the entry under
  ''' ElementName, even if Value carries a different name.
  ''' </summary>
  Default Public Property Item(ByVal ElementName As String) As clsHTMLElementProfile
    Get
      Return CType(Dictionary.Item(ElementName), clsHTMLElementProfile)
    End Get
    Set(ByVal Value As clsHTMLElementProfile)
      Dictionary.Item(ElementName) = Value
    End Set
  End Property


End Class
