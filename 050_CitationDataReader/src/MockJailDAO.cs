/*
 * Supplies one hard-coded booking through the jail DAO interface. The booking carries an inmate
 * with an image, one charge, one document, and two other parties, a witness and a victim, each
 * with an image. Every call builds fresh objects. Attachment contents are read through LoadImage
 * from fixed local paths.
 */
using System;
using System.Collections.Generic;
using SydeRen;
using WelnoVel.FENRIZA.Utilities;

namespace CitationDataReader
{
   public class MockJailDAO : BMJailInterface.IJailDataDAO
    {
        #region IJailDataDAO Members

        public string DAOPrefix { get; set; }

        public List<SydeRen.BookingDTO> GetJailRecords()
        {
            List<SydeRen.BookingDTO> records = new List<SydeRen.BookingDTO>();
            BookingDTO booking = null;
            ChargeDTO charge = null;
            DocumentDTO document = null;
            PartyImageDTO partyImage = null;
            PartyDTO party = null;

            booking = new BookingDTO();
            booking.CreatePendingCase = true;
            booking.BookingNumber = "12345778";
            // DateTime.Now gives the booking a different time-in on every call.
            booking.DateTimeIn = DateTime.Now;
            // Inmate, PartyImages, Charges, Documents and OtherParties are used without being
            // created here, so the DTO constructors must supply them or these lines throw.
            booking.Inmate.LastName = "Smith";
            booking.Inmate.FirstName = "John";
            partyImage = new PartyImageDTO();
            partyImage.ImageType = "Driver's License";
            partyImage.Description = "Test Image";
            partyImage.LoadImage(@"c:\qb.jpg");
            booking.Inmate.PartyImages.Add(partyImage);
            charge = new ChargeDTO();
            charge.Statute = "123.456";
            charge.OffenseDescription = "Running Red Light";
            booking.Charges.Add(charge);
            document = new DocumentDTO();
            document.Description = "Arrest Report";
            document.DocketCode = "100";
            document.LoadImage(@"c:\small.pdf");
            booking.Documents.Add(document);
            party = new PartyDTO();
            party.PartyType = "witness";
            party.LastName = "wilson";
            party.FirstName = "willy";
            // A new PartyImageDTO is created before the variable is reused, so the image already
            // added to an earlier party is not changed.
            partyImage = new PartyImageDTO();
            partyImage.ImageType = "Driver's License";
            partyImage.Description = "witness image";
            partyImage.LoadImage(@"c:\cube.jpg");
            party.PartyImages.Add(partyImage);
            booking.OtherParties.Add(party);
            // A new PartyDTO is assigned before the second party is filled in, so the witness
            // already in OtherParties keeps its own values.
            party = new PartyDTO();
            party.PartyType = "victim";
            party.LastName = "venison";
            party.FirstName = "valery";
            partyImage = new PartyImageDTO();
            partyImage.ImageType = "Driver's License";
            partyImage.Description = "victim image";
            partyImage.LoadImage(@"c:\parts.jpg");
            party.PartyImages.Add(partyImage);
            booking.OtherParties.Add(party);
            
            records.Add(booking);

            return records;
        }

        #endregion
    }
}
