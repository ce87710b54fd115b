/*
 * Carries an id, name, number and optional date as settable properties, with no logic of its own.
 */
using TORROFEN.Taldetra.Data;
using System;

namespace TORROFEN.Taldetra.Models
{
    public class MksInstallationInfo
    {
        public Guid Id { get; set; }

        public string Name { get; set; }

        public string Number { get; set; }

        public DateTime? Date { get; set; }

    }
}
