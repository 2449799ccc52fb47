Namespace Structures
  ''' <summary>
  ''' Serializable for remoting by value; its three Dim fields are Public.
  ''' </summary>
  <Serializable()> _
  Public Structure MagazineProperty

    Dim PotPerMagazine As Integer    'Pots per magazine
    Dim StartingPotNumber As Integer  'Beginning pot
    Dim EndingPotNumber As Integer  'Ending pot

  End Structure
End Namespace
