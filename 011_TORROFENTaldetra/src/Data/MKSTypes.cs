#pragma warning disable 1591 // Documentation in interfaces
namespace TORROFEN.Taldetra.Data
{
  /// <summary>
  /// The type of the mks interface.
  /// </summary>
  public enum VAL_MKSType : short
  {
    /// <summary>
    /// These values are stored as short in the XML, so existing numbers must not change.
    /// </summary>
    None = 0,
    GH = 1,
    H = 2,
    KHZ = 3,
    Z = 4,
    ZUE = 5,
    SVA = 6,
  }

  /// <summary>
  /// Address type.
  /// </summary>
  public enum VAL_AddressType : short
  {
    /// <summary>
    /// Stored as numbers in AddressType; renumbering would change the meaning of existing files.
    /// </summary>
    Sender = 0,
    Reciever = 1,
    Delivery = 2,
    Invoice = 3,
    Project = 4,
    Dealer = 5,

    // Names the DTS import reads addresses by.
    UseresAddress = Sender,
    RecepientAddress = Reciever,
    InvoiceAddress = Invoice,
    CompanyAddress = Dealer
  }

  /// <summary>
  /// Feature types.
  /// </summary>
  public enum VAL_FeatureType : short
  {
    None = 0,
    PRIDARIX_TechnicalValue = 1,
    PRIDARIX_ItemProperty = 2,
    PRIDARIX_Administration = 3,

    // Names the DTS export and import use: technical values, features (item properties) and
    // administrative line data of codings.
    TechnicalValue = PRIDARIX_TechnicalValue,
    CodingCylinderHeader = PRIDARIX_ItemProperty,
    CodingKeyHeader = PRIDARIX_ItemProperty,
    CodingCylinderLine = PRIDARIX_Administration,
    CodingKeyLine = PRIDARIX_Administration
  }

  /// <summary>
  /// Order line types.
  /// </summary>
  public enum VAL_OrderlineTypes : short
  {
    /// <summary>
    /// Numeric values are part of the stored format; add new members without reusing numbers.
    /// </summary>
    mechKey = 0,
    mechCyl = 1,
    eKey = 2,
    eCyl = 3,
    txt = 4,
    others = 5
  }

  #region 27xx - Coding key and cylinder enumerations

  /// <summary>
  /// ME cylinder codes.
  /// </summary>
  public enum VAL_CylinderCodeType_ME : short
  {
    /// <summary>
    /// CylinderCodeType holds these values as a short, so the numbers must stay stable.
    /// </summary>
    None = 0,
    E = 1,
    I = 2,
    Z = 3,
    M = 4,
    O = 5,
    C = 6,

    // The multi-locking cylinder codes, as the extension list names them.
    Item3 = Z,
    Item4 = M,
    Item5 = O
  }

  /// <summary>
  /// ME key codes.
  /// </summary>
  public enum VAL_KeyCodeType_ME : short
  {
    None = 0,
    GHS = 1,
    GFS = 2,
    GS = 3,
    HS = 4,
    P = 5,
    E = 6,
    Z = 7,
    I = 8,
    M = 9,
    O = 10,

    // The names the extension lists use; the group keys are the superior codes (GHS, GFS, GS, HS).
    NotDefined = None,
    SystemschluesselG = GHS,
    SondergruppenSchluessel = GFS,
    Gruppenschluessel = GS,
    Zylindergruppe = GS,
    ObjektSchluesselG = HS,
    PasseSchluessel = P,
    Zylindertasterung = Z,
    SystempassschluesselM_Gruppenspezifisch = M
  }

  /// <summary>
  /// ME connection types.
  /// </summary>
  public enum VAL_ConnectionType_ME : short
  {
    None = 0,
    X = 1,
    I = 2,
    Z = 3,
    M = 4,
    O = 5
  }

  #endregion

  #region 31xx - Technical data

  /// <summary>
  /// ME techniques.
  /// </summary>
  public enum VAL_TD_Technique_ME : short
  {
    /// <summary>
    /// Numbers are persisted; keep existing values when adding techniques.
    /// </summary>
    None = 0,
    Pin_Tumbler = 1,
    Disc = 2,
    Wafer = 3,
    Pin_KeyCutting = 4,
    Profile = 5,
    Telescope = 6,
    Wave = 7,
    Hutch = 8,
    SidewaysScanningBalls = 9,
    SidewaysScanning = 10,
    BackSanning = 11,
  }

  #endregion

  /// <summary>
  /// TORROFEN sister companies.
  /// </summary>
  public enum GLOB_Company
  {
    /// <summary>
    /// New members must take unused numbers so stored values keep their meaning.
    /// </summary>
    None = 0,
    MIVIRO = 1,
    PRIDARIX = 2,
    FAB = 3,
    Aldebex = 4,
    BRARORA = 5,
    BRIMEREX = 6,
    Ixtalin = 7
  }
}
#pragma warning restore 1591
