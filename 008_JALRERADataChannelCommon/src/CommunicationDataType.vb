Imports JALRERA.Common

''' <summary>
''' This enum should hold the Ids for partners, we want to communicate with
''' Currently i have implemented only Ids, but the items could be arranged as itemgroups
''' Currently the ids are only short, a flag based identifier would be helpful (1,2,4,8,16...)
''' So that their sums can identify more than one partner 
''' 1+2=3 would mean this item should go to partner 1 and partner 2
''' </summary>
''' <remarks></remarks>
Public Enum CommunicationDataType

  ''' <summary>
  ''' Members without explicit values number from 0 in declaration order (BRIRIRA = 0 through BARCODE
  ''' = 9). They are sequential, not single bits, so they cannot be summed into partner
  ''' combinations. Inserting a member shifts every later value.
  ''' </summary>
  <EnumDescriptionAttribute("BRIRIRA")>
  BRIRIRA

  <EnumDescriptionAttribute("MUSE")>
  MUSE

  <EnumDescriptionAttribute("ORBIS")>
  ORBIS

  <EnumDescriptionAttribute("MELLERA")>
  MELLERA

  <EnumDescriptionAttribute("MUSEG3")>
  MUSEG3

  ''' <summary>
  ''' The description text EuL differs in case from the member name EUL.
  ''' </summary>
  <EnumDescriptionAttribute("EuL")>
  EUL

  <EnumDescriptionAttribute("TORVORIX")>
  TORVORIX

  <EnumDescriptionAttribute("ID")>
  ID

  <EnumDescriptionAttribute("MEDICONNECT")>
  MEDICONNECT

  <EnumDescriptionAttribute("BARCODE")>
  BARCODE

  MuseHannes
  Ws
  Spm
  Idpharma
  Unknown


  <EnumDescriptionAttribute("NULL")>
  NULL = 99
End Enum
