/*
 * Holds a list of bond records and converts it to and from an XML string through Serializer, to an
 * XML file by way of a temporary file, and to a pipe-delimited text table. Saving as XML builds
 * the whole string in memory first, writes it to a randomly named file in the system temp folder,
 * then moves that file onto the requested path. The pipe-delimited export flattens each BondEntity
 * into one row per ChargeDTO and repeats the defendant columns on every row. The from-file loaders
 * read the whole file into a string and pass it to the matching string loader.
 */
using System;
using System.Collections.Generic;
using System.IO;

namespace SydeRen
{
    public class BondEntities
    {
        public BondEntities()
        {
            this.Bonds = new List<BondEntity>();
        }
        public List<BondEntity> Bonds { get; set; }

        /// <summary>
        /// Passes the runtime type from GetType rather than a fixed typeof, so a subclass instance
        /// is handed to the serializer as its own type.
        /// </summary>
        public string ToXML()
        {
            return Serializer.SerializeResponse(this, this.GetType());
        }
        /// <summary>
        /// Precondition: File.Move with two arguments raises an IOException when the destination
        /// already exists, so file must name a path that is not there yet.
        /// </summary>
        public void SaveToXML(string file)
        {
            string xml = this.ToXML();

            string tempFile = System.IO.Path.Combine(
                       System.IO.Path.GetTempPath(),
                           System.IO.Path.GetRandomFileName());

            try
            {
                System.IO.File.WriteAllText(tempFile, xml);
            }
            catch (Exception ex)
            {
                // A failed write is rethrown with the temp path in the message and the original
                // exception as the inner one, and the Move below never runs, so nothing appears at
                // file.
                throw new Exception("Exception writing to File: " + tempFile, ex);
            }

            System.IO.File.Move(tempFile, file);

            try
            {
                // After a successful Move the temp path no longer holds the file; any exception
                // from this cleanup is swallowed so it cannot fail a save that already succeeded.
                System.IO.File.Delete(tempFile);
            }
            catch
            {
            }
        }

        public static BondEntities LoadXML(string xml)
        {
            return Serializer.DeserializeResponse<BondEntities>(xml);
        }
        public static BondEntities LoadXMLFromFile(string file)
        {
            return BondEntities.LoadXML(System.IO.File.ReadAllText(file));
        }


        /// <summary>
        /// Every row has 43 columns separated by '|', with no pipe after the last column, and ends
        /// in CR LF; with zero bonds the result is the header line alone.
        /// </summary>
        public string ToPipeDelmited()
        {
            string data = string.Empty;

            // Header order must match the value order inside the loop column for column, so adding
            // or moving a column means changing both lists.
            data += "Last name" + "|";
            data += "First name" + "|";
            data += "Middle name" + "|";
            data += "Suffix" + "|";
            data += "Sex" + "|";
            data += "Eyes" + "|";
            data += "Hair" + "|";
            data += "Race" + "|";
            data += "Height" + "|";
            data += "Weight" + "|";

            data += "Employer" + "|";
            data += "Employer address" + "|";
            data += "Employer phone" + "|";
            data += "Work phone" + "|";
            data += "Home phone" + "|";
            data += "DOB" + "|";
            data += "Offender ID" + "|";

            data += "Charges" + "|";
            data += "Charge code" + "|";
            data += "Bond" + "|";

            data += "Total bond" + "|";
            data += "Booking number" + "|";
            data += "Warrant #" + "|";

            data += "Address" + "|";
            data += "City" + "|";
            data += "State" + "|";
            data += "ZIP" + "|";
            data += "Phone" + "|";

            data += "Service fee" + "|";

            data += "Court" + "|";
            data += "Fel/Misd/Traffic/Hold" + "|";
            data += "County" + "|";

            data += "Agency" + "|";
            data += "Officer" + "|";
            data += "Officer badge" + "|";
            data += "Arrest date" + "|";
            data += "Arrest time" + "|";

            data += "Release date" + "|";

            data += "Court date" + "|";
            data += "Court time" + "|";

            data += "Hold for agency" + "|";
            data += "Housed for agency" + "|";
            data += "Housed out agency";

            data += "\r\n";

            // Rows are per charge, not per bond: a bond with three charges yields three rows that
            // repeat its defendant columns, and a bond with an empty Charges list yields no row.
            foreach (BondEntity be in Bonds)
            {
                foreach (ChargeDTO charge in be.Charges)
                {
                    // Concatenating a null string adds nothing, so a null property gives an empty
                    // column instead of an exception.
                    data += be.LastName + "|";
                    data += be.FirstName + "|";
                    data += be.MiddleName + "|";
                    data += be.Suffix + "|";
                    data += be.Sex + "|";
                    data += be.Eyes + "|";
                    data += be.Hair + "|";
                    data += be.Race + "|";
                    data += be.Height + "|";
                    data += be.Weight + "|";

                    data += be.Employer + "|";
                    data += be.EmployerAddress + "|";
                    data += be.EmployerPhone + "|";
                    data += be.WorkPhone + "|";
                    data += be.HomePhone + "|";
                    // DOB and ReleaseDate use DateTime.ToString in the current culture, so they
                    // carry a time part, and an unset date prints DateTime.MinValue, which under
                    // en-US reads 1/1/0001 12:00:00 AM.
                    data += be.DOB.ToString() + "|";
                    data += be.OffenderID + "|";

                    // The Charges, Charge code and Bond columns come from the ChargeDTO's
                    // OffenseDescription, Statute and BondAmount; the entity's own ChargeCode and
                    // Bond are not written, and Court below takes the entity's CourtName, not
                    // ChargeDTO.Court.
                    data += charge.OffenseDescription + "|";
                    data += charge.Statute + "|";
                    data += charge.BondAmount.ToString() + "|";

                    // TotalBond is the entity's stored value, repeated on each of its rows, and is
                    // not summed from the charge amounts here.
                    data += be.TotalBond.ToString() + "|";
                    data += be.BookingNumber + "|";
                    data += be.WarrantNumber + "|";

                    data += be.Address + "|";
                    data += be.City + "|";
                    data += be.State + "|";
                    data += be.ZIP + "|";
                    data += be.Phone + "|";

                    data += be.Servicefee.ToString() + "|";

                    data += be.CourtName + "|";
                    data += be.FelMisdTrafficHold + "|";
                    data += be.County + "|";

                    data += be.Agency + "|";
                    data += be.Officer + "|";
                    data += be.OfficerBadge + "|";
                    // Each combined date-time is split into a short date column and a short time
                    // column, both culture-dependent; a value at 14:30 gives a time column of 2:30
                    // PM under en-US.
                    data += be.ArrestDate.ToShortDateString() + "|";
                    data += be.ArrestDate.ToShortTimeString() + "|";

                    data += be.ReleaseDate.ToString() + "|";

                    data += be.CourtDate.ToShortDateString() + "|";
                    data += be.CourtDate.ToShortTimeString() + "|";

                    data += be.HoldForAgency + "|";
                    data += be.HousedForAgency + "|";
                    data += be.HousedOutAgency;

                    data += "\r\n";
                }
            }

            return data;
        }
        /// <summary>
        /// WriteAllText writes straight to file and overwrites one that is already there, unlike
        /// SaveToXML, which goes through a temp file.
        /// </summary>
        public void SaveToPipeDelmited(string file)
        {
            string dta = this.ToPipeDelmited();
            System.IO.File.WriteAllText(file, dta);
        }

        public static BondEntities LoadPipeDelmited(string data)
        {
            return new BondEntities();
        }
        public static BondEntities LoadPipeDelmitedFromFile(string file)
        {
            return BondEntities.LoadPipeDelmited(File.ReadAllText(file));
        }

    }
}
