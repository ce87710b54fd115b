/*
 * Converts Taldetra object collections to and from an XML document with an MKS_Root root, one
 * child element per entity and one grandchild element per property. Type and property descriptions
 * come from Metadata after it has read the assembly of the collection's concrete type. Deserialize
 * first turns every known element into an object created by the target collection. It then adds
 * those objects to the collection in tiers, so the records that later types refer to are already
 * present when their reference checks run. GetXmlContentString and GetPropertyValueFromString are
 * the write and read halves of value formatting and must stay symmetric for data to round-trip.
 */
namespace TORROFEN.Taldetra.Serialization
{
  using System;
  using System.Collections.Generic;
  using System.Globalization;
  using System.IO;
  using System.Linq;
  using System.Reflection;
  using System.Xml;
  using System.Xml.Linq;

  using TORROFEN.Taldetra.Events;
  using TORROFEN.Taldetra.Interfaces;
  using TORROFEN.Taldetra.Interfaces.MksV1;
  using TORROFEN.Common.Events;
  using TORROFEN.Common.Interfaces;

  /// <summary>
  /// Taldetra XML implementation
  /// </summary>
  public static class XmlSerializer
  {
    /// <summary>
    /// Serializes the specified collection to a <see cref="TaldetraXDocument"/>.
    /// </summary>
    /// <param name="sourceCollection">The source collection.</param>
    /// <returns>Serialized XML object</returns>
    public static TaldetraXDocument Serialize(ITaldetraObjectCollection sourceCollection)
    {
      // Lets Metadata learn the types of the collection's assembly before GetTypeInfo is asked
      // about any of its entities.
      Metadata.ReadAssembly(sourceCollection.GetType().Assembly);
      // The collection's version goes into the document, where Deserialize later compares it with
      // the target collection's version.
      var taldetraDoc = new TaldetraXDocument { TaldetraVersion = sourceCollection.TaldetraVersion };
      // GetAll order becomes document order, and Deserialize reads elements back in that order.
      foreach (var currentObject in sourceCollection.GetAll())
      {
        taldetraDoc.Root.Add(SerializeEntity(currentObject));
      }

      return taldetraDoc;
    }

    /// <summary>
    /// Serializes the entity.
    /// </summary>
    /// <param name="entity">The entity.</param>
    /// <returns>Serialized entity element</returns>
    public static XElement SerializeEntity(ITaldetraObject entity)
    {
      var typeInfo = Metadata.GetTypeInfo(entity);
      // The tag name comes from Metadata, not from the CLR type name, and every entity element
      // carries class="entity".
      var entityElement = new XElement(typeInfo.TagName);
      entityElement.Add(new XAttribute("class", "entity"));
      
      foreach (var propertyInfo in typeInfo.Properties)
      {
        var propertyValue = propertyInfo.PropertyInfo.GetValue(entity, null);
        
        // Convert source value to MKS primitive type
        if (propertyInfo.Converter != null)
        {
          // The converter runs before the null test below, so what decides whether the element is
          // written is the converter's result, not the raw property value.
          propertyValue = propertyInfo.Converter.ToMks(propertyValue);
        }

        // A null nullable property is left out entirely. A null on a non-nullable property falls
        // through and becomes an empty element, because GetXmlContentString returns an empty
        // string for null.
        if (propertyInfo.PropertyIsNullable && propertyValue == null)
        {
          continue;
        }

        entityElement.Add(new XElement(
          propertyInfo.TagName, 
          GetXmlContentString(propertyValue, propertyInfo)));
      }

      return entityElement;
    }

    /// <summary>
    /// Reads the specified input stream.
    /// </summary>
    /// <param name="inputStream">The input stream.</param>
    /// <returns>Taldetra XML document</returns>
    public static TaldetraXDocument Read(Stream inputStream)
    {
      // Only loads the XML. The MKS_Root and version checks happen later, in Deserialize.
      return TaldetraXDocument.Load(inputStream);
    }

    /// <summary>
    /// Deserializes the specified document.
    /// </summary>
    /// <param name="document">The document.</param>
    /// <param name="targetCollection">The target collection.</param>
    /// <param name="progressProvider">The progress provider.</param>
    /// <param name="mismatchProvider">The mismatch provider.</param>
    /// <param name="additionalDataHandler">The additional data handler.</param>
    /// <exception cref="System.Xml.XmlException">
    /// Missing MKS_Root.
    /// </exception>
    /// <exception cref="System.InvalidOperationException">Could not load XML file of version {0} into target version {1}.</exception>
    public static void Deserialize(TaldetraXDocument document, ITaldetraObjectCollection targetCollection, IProgressProvider progressProvider = null, IVersionMismatchProvider mismatchProvider = null, Action<XElement> additionalDataHandler = null)
    {
      Metadata.ReadAssembly(targetCollection.GetType().Assembly);
      // The namespace of the collection's concrete type picks which types element names resolve
      // to, so the same tag can map to different implementations in different collections.
      var currentNamespace = targetCollection.GetType().Namespace;

      // When no provider is passed, the target collection itself serves as progress or mismatch
      // provider if it implements the interface.
      if (progressProvider == null && targetCollection is IProgressProvider)
      {
        progressProvider = (IProgressProvider)targetCollection;
      }

      if (mismatchProvider == null && targetCollection is IVersionMismatchProvider)
      {
        mismatchProvider = (IVersionMismatchProvider)targetCollection;
      }

      // These are declared outside the try so the catch can report which property and value
      // failed. The process starts in the Init phase.
      ProgressProcessProgressEventArgs progressArgs = null;
      var progressStartArgs = new ProgressProcessStartEventArgs { ProcessId = TORROFEN.Taldetra.Enumerations.ImportProcess.Init };
      Metadata.TypeInfo currentType = null;
      Metadata.InterfacePropertyInfo currentProperty = null;
      string currentValue = null;

      try
      {
        // A false from OnStart stops the import quietly with no OnExit call. The finally block
        // still calls OnQuit, and the same holds for every later cancelling return.
        if (progressProvider != null && !progressProvider.OnStart(progressStartArgs))
        {
          return;
        }

        // Thrown inside the try, so this error, like the version error below, leaves the method as
        // an XmlException that wraps it.
        if (document.Root == null || document.Root.Name != "MKS_Root")
        {
          throw new XmlException("Missing MKS_Root.");
        }
        
        // Version check
        var documentVersion = document.TaldetraVersion;
        var targetVersion = targetCollection.TaldetraVersion;

        // Only Major and Minor are compared, so Build and Revision never matter. Document 2.1
        // against target 2.3 raises a non-cancelling event, while 1.4 against 2.4 starts with
        // Cancel set.
        if (documentVersion.Major != targetVersion.Major || documentVersion.Minor != targetVersion.Minor)
        {
          var args = new VersionMismatchEventArgs
            {
              Cancel = documentVersion.Major != targetVersion.Major, // Cancel only if major does not match
              SourceVersion = documentVersion,
              TargetVersion = targetVersion,
              TargetNamespace = currentNamespace
            };
          
          if (mismatchProvider != null)
          {
            // The provider may flip Cancel either way: it can accept a major mismatch or refuse a
            // minor one.
            mismatchProvider.OnVersionMismatch(args);
          }
          
          if (args.Cancel)
          {
            if (mismatchProvider == null)
            {
              // Without a provider a cancelled load is an error; with one it is a normal cancel
              // reported through OnExit.
              throw new InvalidOperationException(string.Format(
                "Could not load XML file of version {0} into target version {1}.",
                documentVersion,
                targetVersion));
            }

            if (progressProvider != null)
            {
              progressProvider.OnExit(new ProgressProcessFinishEventArgs(progressStartArgs)
              {
                ExitType = TORROFEN.Common.Enumerations.ProgressProcessExitType.Cancel,
                ErrorInfo = "VersionMismatch"
              });
            }
              
            return;
          }
        }

        // Collects objects created by the collection but not yet added to it; adding happens only
        // in the tier calls below.
        var importedObjects = new List<ITaldetraObject>();
        // Only element nodes under the root are read; comments, text and processing instructions
        // at root level are skipped.
        var entityElements = document.Root.Nodes().OfType<XElement>().ToList();

        if (progressProvider != null)
        {
          // Closes the Init phase and opens ReadData, with one step per element under the root.
          progressProvider.OnExit(new ProgressProcessFinishEventArgs(progressStartArgs) { ExitType = TORROFEN.Common.Enumerations.ProgressProcessExitType.Success });
          progressStartArgs = new ProgressProcessStartEventArgs
          {
            ProcessId = TORROFEN.Taldetra.Enumerations.ImportProcess.ReadData,
            NumberOfSteps = entityElements.Count
          };

          if (!progressProvider.OnStart(progressStartArgs))
          {
            return;
          }

          progressArgs = new ProgressProcessProgressEventArgs(progressStartArgs);
        }

        // Read
        foreach (var currentElement in entityElements)
        {
          // Progress is reported once per element, including elements that turn out to be unknown.
          if (progressProvider != null && !progressProvider.OnProgress(progressArgs))
          {
            return;
          }

          // Matches on the local name only, so an XML namespace on the element is ignored.
          currentType = Metadata.GetTypeInfo(currentNamespace, currentElement.Name.LocalName);
          if (currentType == null)
          {
            // Elements with no matching type go to the handler if one is given; otherwise they are
            // dropped without error.
            if (additionalDataHandler != null)
            {
              additionalDataHandler(currentElement);
            }

            continue;
          }

          // The ref arguments let a failure inside report the property and raw text being set.
          var entity = DeserializeEntity(targetCollection, currentElement, currentType, ref currentProperty, ref currentValue);
          // Cleared so an error after this entity is not blamed on its last property.
          currentProperty = null;
          importedObjects.Add(entity);
        }

        if (progressProvider != null)
        {
          progressProvider.OnExit(new ProgressProcessFinishEventArgs(progressArgs) { ExitType = TORROFEN.Common.Enumerations.ProgressProcessExitType.Success });
          // CheckData gets one step per imported object. Each tier call reports progress once per
          // object of its type, so objects matching no tier use up no steps.
          progressStartArgs = new ProgressProcessStartEventArgs
          {
            ProcessId = TORROFEN.Taldetra.Enumerations.ImportProcess.CheckData,
            NumberOfSteps = importedObjects.Count
          };

          if (!progressProvider.OnStart(progressStartArgs))
          {
            return;
          }

          progressArgs = new ProgressProcessProgressEventArgs(progressStartArgs);
        }

        // Add and check, Tier 1
        if (!AddObjects<ICAT_Platform>(importedObjects, targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        // Tier 1 types (platforms above, transaction headers, key levels) are added without any
        // reference check.
        if (!AddObjects<IMKS_TransactionHeader>(importedObjects, targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddObjects<IMKS_KeyLevel_EL>(importedObjects, targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        // Add and check, Tier 2
        if (!AddReferenceCheckedObjects<IMKS_Orderheader>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        // From here on, every call checks against a fresh snapshot of the collection taken at that
        // call, so objects accepted by earlier calls, such as the order headers just above, count
        // as existing references.
        if (!AddReferenceCheckedObjects<IMKS_InstallationHeader>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_CodingCylinder_ME>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_CodingKey_ME>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_CodingCylinder_EL>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_CodingKey_EL>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        // Add and check, Tier 3
        if (!AddReferenceCheckedObjects<IMKS_Levels>(importedObjects, importedObjects.Concat(targetCollection.GetAll()).ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        // The levels above were checked against the imported objects plus the collection, so they
        // may refer to imported objects that are not yet added or are later rejected. Installation
        // lines see only objects actually added, including those levels.
        if (!AddReferenceCheckedObjects<IMKS_InstallationLines>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        // Add and check, Tier 4
        if (!AddReferenceCheckedObjects<IMKS_Address>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        // An imported object whose type matches none of the tier lists is never added to the
        // collection.
        if (!AddReferenceCheckedObjects<IMKS_FunctionList_EL>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_FunctionList_ME>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_InstallationLineFeatureList>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_InstallationsFeatures>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_OrderHeaderFeatures>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        // Add and check, Tier 5
        if (!AddReferenceCheckedObjects<IMKS_TD_Cylinder_EL>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_TD_Cylinder_ME>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_TD_Key_EL>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        if (!AddReferenceCheckedObjects<IMKS_TD_Key_ME>(importedObjects, targetCollection.GetAll().ToList(), targetCollection, progressProvider, progressArgs))
        {
          return;
        }

        // Success is reported only when every tier ran without a cancel.
        if (progressProvider != null)
        {
          progressProvider.OnExit(new ProgressProcessFinishEventArgs(progressArgs) { ExitType = TORROFEN.Common.Enumerations.ProgressProcessExitType.Success });
        }
      }
      catch (Exception ex)
      {
        if (progressProvider != null)
        {
          // Uses the current phase's progress arguments, or the start arguments when the failure
          // came before any progress arguments existed, for example in the Init phase.
          progressProvider.OnExit(new ProgressProcessFinishEventArgs(progressArgs ?? progressStartArgs) { ExitType = TORROFEN.Common.Enumerations.ProgressProcessExitType.Failed, Exception = ex });
        }

        // Rethrow with more information
        string message = ex.Message;
        // Set only while a property is being read or set, and cleared again when its entity is
        // done. A failed Guid.Parse of "x" for AddressID becomes "Failed property action: <target
        // type name>.AddressID = 'x'".
        if (currentProperty != null)
        {
          message = string.Format("Failed property action: {0}.{1} = '{2}'", currentType.TargetType.Name, currentProperty.PropertyInfo.Name, currentValue);
        }

        // The original exception stays available as the inner exception.
        throw new XmlException(message, ex);
      }
      finally
      {
        if (progressProvider != null)
        {
          // OnQuit runs on success, cancel and failure alike.
          progressProvider.OnQuit();
        }
      }
    }

    /// <summary>
    /// Deserializes the specified entity.
    /// </summary>
    /// <typeparam name="TTaldetraObject">The type of the taldetra object.</typeparam>
    /// <param name="value">The value.</param>
    /// <param name="targetCollection">The target collection.</param>
    /// <returns>Deserialized entity object</returns>
    public static TTaldetraObject DeserializeEntity<TTaldetraObject>(string value, ITaldetraObjectCollection targetCollection = null) where TTaldetraObject : class, ITaldetraObject
    {
      // Resolves the description from the requested type itself, with no namespace lookup and no
      // ReadAssembly call.
      var typeInfo = Metadata.GetTypeInfo(typeof(TTaldetraObject));
      Metadata.InterfacePropertyInfo property = null;
      ITaldetraObject entityObject = null;

      if (targetCollection == null)
      {
        var interfaceInfo = Metadata.GetInterfaceInfo(typeInfo.TaldetraInterface);
        // For interface major version 0, the object is built directly through its parameterless
        // constructor; otherwise Metadata supplies a collection to create it.
        if (interfaceInfo.MajorVersion == 0)
        {
          entityObject = Activator.CreateInstance<TTaldetraObject>();
        }
        else
        {
          targetCollection = Metadata.GetCollectionInstance<TTaldetraObject>();
        }
      }

      if (targetCollection != null)
      {
        // The object is created by the collection but not added to it.
        entityObject = targetCollection.New(typeInfo.TargetType);
      }

      string currentXmlValue = null;
      // The string must hold exactly one well-formed element. The property and value tracking here
      // is local and does not reach any caller.
      return (TTaldetraObject)DeserializeEntity(entityObject, XElement.Parse(value), typeInfo, ref property, ref currentXmlValue);
    }

    /// <summary>
    /// Deserializes the element.
    /// </summary>
    /// <param name="targetCollection">The target collection.</param>
    /// <param name="entityElement">The element.</param>
    /// <param name="entityType">Description of the entity type.</param>
    /// <param name="entityProperty">The current property.</param>
    /// <param name="xmlValue">The current value.</param>
    /// <returns>Deserialized entity object</returns>
    private static ITaldetraObject DeserializeEntity(ITaldetraObjectCollection targetCollection, XElement entityElement, Metadata.TypeInfo entityType, ref Metadata.InterfacePropertyInfo entityProperty, ref string xmlValue)
    {
      // The collection only creates the object; Deserialize adds it later in its tier pass.
      ITaldetraObject entityObject = targetCollection.New(entityType.TargetType);
      return DeserializeEntity(entityObject, entityElement, entityType, ref entityProperty, ref xmlValue);
    }

    /// <summary>
    /// Deserializes the entity into the provided instance.
    /// </summary>
    /// <param name="entityObject">The entity object.</param>
    /// <param name="entityElement">The entity element.</param>
    /// <param name="entityType">Description of the entity type.</param>
    /// <param name="entityProperty">The current property.</param>
    /// <param name="xmlValue">The current value.</param>
    /// <returns>Deserialized entity object</returns>
    private static ITaldetraObject DeserializeEntity(ITaldetraObject entityObject, XElement entityElement, Metadata.TypeInfo entityType, ref Metadata.InterfacePropertyInfo entityProperty, ref string xmlValue)
    {
      // Go in document order
      foreach (var propertyElement in entityElement.Nodes().OfType<XElement>())
      {
        // Interface property info
        entityProperty = entityType.Properties.SingleOrDefault(x => x.TagName == propertyElement.Name);
        // entityProperty is null at this point, so Deserialize's catch keeps this message
        // unchanged. Two properties sharing a tag make SingleOrDefault throw instead.
        if (entityProperty == null)
        {
          throw new XmlException(string.Format("Unknown property '{0}' in '{1}'.", propertyElement.Name, entityType.TargetType.Name));
        }

        // Recorded before parsing, so a failed parse reports the raw XML text.
        xmlValue = propertyElement.Value;

        // Parse value from the XML string
        object clrValue = GetPropertyValueFromString(xmlValue, entityProperty);

        // Convert to required value
        if (entityProperty.Converter != null)
        {
          // Mirrors the ToMks call in SerializeEntity by turning the MKS primitive back into the
          // interface value.
          clrValue = entityProperty.Converter.ToInterface(clrValue);
        }

        // Properties missing from the element keep whatever value the new object was created with.
        entityProperty.PropertyInfo.SetValue(entityObject, clrValue, null);
      }

      return entityObject;
    }

    /// <summary>
    /// Adds the objects.
    /// </summary>
    /// <typeparam name="TTaldetraInterface">The type of the taldetra interface.</typeparam>
    /// <param name="source">The source.</param>
    /// <param name="target">The target.</param>
    /// <param name="progressProvider">The progress provider.</param>
    /// <param name="args">The args.</param>
    /// <returns>False if cancelled</returns>
    private static bool AddObjects<TTaldetraInterface>(IEnumerable<ITaldetraObject> source, ITaldetraObjectCollection target, IProgressProvider progressProvider, ProgressProcessProgressEventArgs args)
      where TTaldetraInterface : ITaldetraObject
    {
      // OfType also picks up objects implementing the interface through a derived interface or
      // class.
      foreach (var currentType in source.OfType<TTaldetraInterface>())
      {
        // A false from OnProgress cancels the whole import through the caller's return.
        if (progressProvider != null && !progressProvider.OnProgress(args))
        {
          return false;
        }

        target.Add(currentType);
      }

      return true;
    }

    /// <summary>
    /// Adds the reference checked objects.
    /// </summary>
    /// <typeparam name="TTaldetraInterface">The type of the taldetra interface.</typeparam>
    /// <param name="source">The source.</param>
    /// <param name="checkTarget">The target collection to check references against.</param>
    /// <param name="target">The target.</param>
    /// <param name="progressProvider">The progress provider.</param>
    /// <param name="args">The args.</param>
    /// <returns>False if cancelled</returns>
    private static bool AddReferenceCheckedObjects<TTaldetraInterface>(IEnumerable<ITaldetraObject> source, List<ITaldetraObject> checkTarget, ITaldetraObjectCollection target, IProgressProvider progressProvider, ProgressProcessProgressEventArgs args)
      where TTaldetraInterface : ITaldetraObject
    {
      // ReferenceCheck is invoked as a static method with (list, object) arguments that returns a
      // bool. When there is no info or no check, every object is accepted.
      var info = Metadata.GetInterfaceInfo(typeof(TTaldetraInterface));
      foreach (var currentType in source.OfType<TTaldetraInterface>())
      {
        if (progressProvider != null && !progressProvider.OnProgress(args))
        {
          return false;
        }

        // The snapshot was taken before this loop, so objects of this type accepted moments
        // earlier are not visible to the check. A rejected object is skipped silently, without any
        // error or report.
        if (info == null || info.ReferenceCheck == null || (bool)info.ReferenceCheck.Invoke(null, new object[] { checkTarget, currentType }))
        {
          target.Add(currentType);
        }
      }

      return true;
    }

    /// <summary>
    /// Gets the property value to be set, given the specified XML element.
    /// </summary>
    /// <param name="value">The value.</param>
    /// <param name="propertyInfo">The property info.</param>
    /// <returns>Property value to be set</returns>
    private static object GetPropertyValueFromString(string value, Metadata.InterfacePropertyInfo propertyInfo)
    {
      Type conversionType = propertyInfo.GetSerializationTargetType();
      // An empty element yields null for nullable properties. For non-nullable ones it continues,
      // so a string gets "" and a Guid makes Guid.Parse throw.
      if (propertyInfo.PropertyIsNullable && string.IsNullOrEmpty(value))
      {
        return null;
      }

      if (conversionType == typeof(string))
      {
        return value;
      }

      if (conversionType == typeof(Guid))
      {
        return Guid.Parse(value);
      }

      if (conversionType == typeof(bool))
      {
        // Reads the 1/0 form written by GetXmlContentString: "1" or "2" give true and "0" gives
        // false, while "true" fails integer parsing.
        return 0 != int.Parse(value, NumberStyles.Integer, Metadata.XmlDataCulture);
      }

      if (conversionType == typeof(DateTime))
      {
        // Text without a zone is taken as UTC; DateTime.Parse then returns it converted to local
        // time.
        return DateTime.Parse(value, Metadata.XmlDataCulture, DateTimeStyles.AssumeUniversal);
      }
      
      // All other types go through Convert.ChangeType with the fixed culture, so "3" read into a
      // short property gives 3 whatever the machine culture is.
      return Convert.ChangeType(value, conversionType, Metadata.XmlDataCulture);
    }

    /// <summary>
    /// Gets the serialized XML string for the specified property value.
    /// </summary>
    /// <param name="value">The property value.</param>
    /// <param name="propertyInfo">The property info.</param>
    /// <returns>Serialized XML string</returns>
    private static string GetXmlContentString(object value, Metadata.InterfacePropertyInfo propertyInfo)
    {
      if (value == null)
      {
        // A null becomes an empty element, which reads back as null only for nullable properties.
        return string.Empty;
      }

      var type = propertyInfo.GetSerializationTargetType();
      if (type == typeof(Guid))
      {
        // Uses Guid's default hyphenated format of 32 hex digits, which Guid.Parse reads back.
        return ((Guid)value).ToString();
      }

      if (type == typeof(bool))
      {
        // Written as 1 or 0 to match the integer parsing on the read side.
        return ((bool)value ? 1 : 0).ToString(Metadata.XmlDataCulture);
      }

      if (type == typeof(DateTime))
      {
        // Times are written as UTC, so translate to UTC first
        DateTime time = (DateTime)value;
        // ToUniversalTime treats an Unspecified kind as local time. Fractional seconds are dropped
        // and no zone suffix is written; the read side assumes UTC.
        string xmlTime = time.ToUniversalTime().ToString("yyyy-MM-ddTHH:mm:ss", Metadata.XmlDataCulture);
        return xmlTime;
      }
      
      // Other values use the fixed culture, so numbers keep the same decimal separator on every
      // machine.
      return Convert.ToString(value, Metadata.XmlDataCulture);
    }
  }
}
