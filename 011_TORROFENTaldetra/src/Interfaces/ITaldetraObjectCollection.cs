namespace TORROFEN.Taldetra.Interfaces
{
  using System;
  using System.Collections.Generic;

  using Interfaces;

  /// <summary>
  /// The interface for Taldetra object collections
  /// </summary>
  public interface ITaldetraObjectCollection
  {
    /// <summary>
    /// Gets the Taldetra version for the current collection.
    /// </summary>
    /// <value>The Taldetra version.</value>
    Version TaldetraVersion { get; }

    /// <summary>
    /// Creates a new object instance.
    /// </summary>
    /// <typeparam name="TTaldetraObject">The type of the taldetra object.</typeparam>
    /// <returns>New <see cref="ITaldetraObject"/> instance</returns>
    TTaldetraObject New<TTaldetraObject>() where TTaldetraObject : ITaldetraObject;
    
    /// <summary>
    /// Creates a new object instance.
    /// </summary>
    /// <param name="tTaldetraObject">The type T taldetra object.</param>
    /// <returns>New <see cref="ITaldetraObject"/> instance</returns>
    ITaldetraObject New(Type tTaldetraObject);
    
    /// <summary>
    /// Adds the specified Taldetra object.
    /// </summary>
    /// <param name="taldetraObject">The Taldetra object.</param>
    void Add(ITaldetraObject taldetraObject);

    /// <summary>
    /// Adds the range of taldetra objects to the data store.
    /// </summary>
    /// <param name="taldetraObjects">The taldetra objects.</param>
    void AddRange(IEnumerable<ITaldetraObject> taldetraObjects);

    /// <summary>
    /// Gets all Taldetra objects in the data store.
    /// </summary>
    /// <returns>Enumerable set in insert order</returns>
    IEnumerable<ITaldetraObject> GetAll();
  }
}
