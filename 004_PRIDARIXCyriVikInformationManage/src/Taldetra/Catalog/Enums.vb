Namespace Taldetra.Catalog

  Public Enum CheckErrorType As Integer
    Deny = 0
    ' A denying rule reports an attribute value (or combination) that is not allowed.
    InvalidValueForAttribute = Deny
  End Enum

  Public Enum CodingSystemType As Integer
    ''' <summary>
    ''' No coding given: the item string is built in the detailed form.
    ''' </summary>
    [Default] = 0
    MaskedItemString = 1
    DetailedItemString = 2
    ''' <summary>
    ''' The article string (name and attribute pairs) that the configurator translates.
    ''' </summary>
    Article = 3
  End Enum

  ' ItemType stands once, in ItemType.vb (Key = 1, Cylinder = 2, as ItemTypeFromTaldetraData maps them).
  '<Flags()>
  'Public Enum ItemType As Integer
  '  Cylinder = 1
  '  Key = 2
  '  Other = 4
  '  Component = 8
  '  ProgDevs = 16
  '  CylinderAndOther = 5
  '  ''' <summary>
  '  ''' AllButKeys is All (31) minus Key (2), giving 29. CylinderAndOther is 1 + 4.
  '  ''' </summary>
  '  AllButKeys = 29
  '  All = 31
  'End Enum

  Public Enum PlatformStatus As Integer
    Active = 0
    NoNewSystems = 1
    NoExtensions = 2
    NoCylinders = 3
    Ceased = 4
  End Enum

  Public Delegate Sub ReadCompletedEventHandler(ByVal sender As ItemCatalogReader, ByVal args As ReadCompletedEventArgs)

  Public Enum RestrictionOperator As Integer
    [Equals] = 0
    EqualsNot = 1
    SQLLike = 2
    SqlNotLike = 3
  End Enum

  Public Enum ValidationResult As Integer
    ''' <summary>
    ''' RestrictionMismatch is 0, so an unset result reads as a failure.
    ''' </summary>
    RestrictionMismatch = 0
    Success = 1
  End Enum

End Namespace
