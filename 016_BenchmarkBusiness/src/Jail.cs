/*
 * Turns one jail intake record into court data. ProcessItem first has the injected repositories
 * process the booking and, only when that returns true, opens a pending case: it picks a court
 * type from the charges' statutes, finds or creates the inmate's party, and adds defendant and
 * plaintiff parties, charges, dockets, page images and, last, the jail booking records. Every
 * helper builds and loads its own cGlobal and data layer from Connection, so no court objects pass
 * between methods. Repository calls go through BaseBussinessHelper.Execute.
 */
using Benchmark.Core;
using FENRIZA.AppServices.Utility;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Benchmark.Business
{
    public class Jail : BaseBusiness
    {
        #region Private Variables

        private IEnumerable<IJail> _repository;

        #endregion Private Variables

        #region Constructors

        public Jail(
            ConnectionInfo connection,
            IUser user,
            IEnumerable<IJail> repository,
            IEnumerable<ILog> log,
            ISetting settings,
            ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _repository = repository;
        }

        #endregion Constructors

        #region Public Functions

        /// <summary>
        /// Writes one booking for the given case and party, then one booking charge per intake
        /// charge; CreatePendingCase calls it last, once the case and party IDs exist.
        /// </summary>
        public void CreateJailBookingRecords(IntakeFirstAppearance item, int caseId, int partyId)
        {
            // A fresh context is built and loaded from the connection settings before any court
            // object is created from it.
            using (var aGlobal = new FENRIZA.Court.Business.cGlobal())
            {
                aGlobal.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(
                    true,
                    Connection.ConnectionString,
                    true,
                    0);
                aGlobal.Load(Connection.SettingsGroup, false);

                using (var bk = new FENRIZA.Court.Business.cJailBooking(
                        aGlobal.DataLayer.DataBase,
                        aGlobal))
                {
                    bk.CaseID = caseId;
                    bk.PartyID = partyId;

                    if (item.Charges.Count > 0)
                    {
                        // Only the first charge's OBTS number is used, both as the booking number
                        // and as the booking's OBTS; with no charges both stay unset.
                        bk.BookingNumber = item.Charges[0].OBTSNumber;
                    }

                    bk.CreateDate = DateTime.Now.Date;
                    // The jail references come from the inmate link and the intake ID, which are
                    // the same two values ProcessItem passes to ProcessBooking.
                    bk.JailPartyReferenceNumber = item.JailInmateLink.ToString();
                    bk.JailReferenceNumber = item.IntakeFirstAppearanceId.ToString();

                    if (item.Charges.Count > 0)
                    {
                        bk.Obts = item.Charges[0].OBTSNumber;
                    }

                    bk.FirstName = item.Inmate.NameFirst.Trim();
                    bk.MiddleName = item.Inmate.NameMiddle.Trim();
                    bk.LastName = item.Inmate.NameLast.Trim();
                    bk.Gender = item.Inmate.Sex.Trim();
                    bk.Race = item.Inmate.Race.Trim();
                    bk.DateOfBirth = item.Inmate.DateofBirth.Date;
                    bk.Address1 = item.Inmate.Address.Trim();
                    bk.Address2 = item.Inmate.Apartment.Trim();
                    bk.City = item.Inmate.City.Trim();
                    bk.State = item.Inmate.State.Trim();
                    bk.ZipCode = item.Inmate.Zip.Trim();

                    // The booking is saved before its charges are created from its
                    // JailBookingCharges collection.
                    bk.Save();

                    var bkc = new FENRIZA.Court.Business.cJailBookingCharge(null, null);
                    foreach (var c in item.Charges)
                    {
                        bkc = bk.JailBookingCharges.CreateNew();
                        // The charge's booking number, not its OBTS number, becomes the agency
                        // case number.
                        bkc.AgencyCaseNumber = c.BookingNumber.ToString();
                        bkc.ArrestDate = c.OBTSDate.Date;
                        bkc.CreateDate = DateTime.Now.Date;
                        bkc.Obts = c.OBTSNumber.Trim();
                        bkc.OffenseDescription = c.StatuteDescription.Trim();
                        bkc.Statute = c.Statute.Trim();
                        bkc.Save();
                    }
                }
            }
        }

        /// <summary>
        /// Hands the lookup to BaseBussinessHelper.Execute over the injected repositories and
        /// returns what it gives back.
        /// </summary>
        public string GetCaseNumber(
            string jailRefNum,
            string bookingNumber)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.CaseNumberForBooking(
                jailRefNum,
                bookingNumber));
        }

        public bool ProcessItem(IntakeFirstAppearance item)
        {
            // The && short-circuits: if ProcessBooking gives false no case is created and false is
            // returned; otherwise the result is that of CreatePendingCase.
            return BaseBussinessHelper.Execute(_repository, x => x.ProcessBooking(
                item.IntakeFirstAppearanceId,
                item.JailInmateLink)) && CreatePendingCase(item);
        }

        #endregion Public Functions

        #region Private Functions

        /// <summary>
        /// Builds the whole pending case for one intake record and returns true once every save has
        /// run; any failure surfaces as an exception rather than false.
        /// </summary>
        private bool CreatePendingCase(IntakeFirstAppearance item)
        {
            using (var aGlobal = new FENRIZA.Court.Business.cGlobal())
            {
                aGlobal.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(
                    true,
                    Connection.ConnectionString,
                    true,
                    0);
                aGlobal.Load(Connection.SettingsGroup, false);

                var iCourtTypeID = 0;
                // With no charges the court type stays 0, which sends the code to the PENDING
                // court type below.
                if (item.Charges.Count > 0)
                {
                    iCourtTypeID = GetCourtTypeIdByStatute(item.Charges);
                }

                FENRIZA.Court.Business.cCourtType aCourtType;
                int iPlaintiffPartyID;

                if (iCourtTypeID > 0)
                {
                    // A matched statute's default court type supplies both the ID used for the
                    // case and the plaintiff party to add.
                    aCourtType = aGlobal.CourtTypes[iCourtTypeID];

                    iCourtTypeID = aCourtType.ID;
                    iPlaintiffPartyID = aCourtType.DefaultPlaintiffPartyID;
                }
                else
                {
                    // Fallback when no statute gave a nonzero court type, including the case where
                    // a description match returned 0.
                    aCourtType = aGlobal.CourtTypes.GetByCourtType("PENDING");

                    iCourtTypeID = aCourtType.ID;
                    iPlaintiffPartyID = aCourtType.DefaultPlaintiffPartyID;
                }

                // If this agency code is not found, the agency and jurisdiction IDs both stay 0 on
                // the case and on every charge.
                var aParty = aGlobal.PartyAgencies.GetByPartyCode("CCSO");

                FENRIZA.Court.Business.cAgencyJurisdiction aAgencyJurisdiction = null;

                var iAgencyId = 0;
                var iJurisdictionId = 0;

                if (aParty != null)
                {
                    iAgencyId = aParty.ID();
                    aAgencyJurisdiction = aGlobal.AgencyJurisdictions.GetByAgencyID(iAgencyId);

                    if (aAgencyJurisdiction != null)
                    {
                        iJurisdictionId = aAgencyJurisdiction.JurisdictionID;
                    }
                }

                using (var aCase = new FENRIZA.Court.Business.cCase(aGlobal.DataLayer.DataBase, aGlobal))
                {
                    aCase.CaseOpenDate = item.CourtDate.Date;
                    aCase.AgencyID = iAgencyId;
                    aCase.JurisdictionID = iJurisdictionId;
                    aCase.CourtTypeID = iCourtTypeID;

                    // The case is created and saved before the inmate party is resolved, because
                    // the party image made for a new inmate needs aCase.ID.
                    aCase.CreateNewCase(aCase.CaseOpenDate, false, 0, true, false);

                    aCase.CaseStatus = "PEND";
                    aCase.Save(DateTime.Now);
                    // need a partyID for inmate
                    int iPartyID = GetPartyIdForInmate(item.Inmate, item.MugShots, aCase.ID, item.IntakeFirstAppearanceId);

                    aCase.FirstDefendantID = iPartyID;

                    // A second save stores the defendant ID, which only exists after
                    // GetPartyIdForInmate.
                    aCase.Save(DateTime.Now);

                    var aDef = aCase.CaseParties.CreateNew("DEF");

                    aDef.PartyID = iPartyID;

                    aDef.Save();

                    // A court type whose default plaintiff ID is 0 or less gets no plaintiff
                    // party.
                    if (iPlaintiffPartyID > 0)
                    {
                        var aPlt = aCase.CaseParties.CreateNew("PLTF");
                        aPlt.PartyID = iPlaintiffPartyID;
                        aPlt.Save();
                    }

                    FENRIZA.Court.Business.cCaseCharge aCaseCharge = null;
                    FENRIZA.Court.Business.cCaseDocket aCaseDocket = null;

                    foreach (var c in item.Charges)
                    {
                        aCaseCharge = aCase.CaseCharges.CreateNew();

                        aCaseCharge.ArrestDate = c.OBTSDate.Date;
                        aCaseCharge.ArrestingCaseNumber = c.OBTSNumber.Trim();
                        aCaseCharge.OffenseDate = c.OBTSDate.Date;
                        aCaseCharge.OBTSNumber = c.OBTSNumber;
                        aCaseCharge.InitialChargeStatus = "F";
                        // This overwrites the trimmed OBTS number set a few lines above, so the
                        // arresting case number saved is the booking number.
                        aCaseCharge.ArrestingCaseNumber = c.BookingNumber;
                        aCaseCharge.ArrestingAgencyID = iAgencyId;

                        // Each charge runs its own statute search with a newly loaded context; 0
                        // is stored when nothing matches.
                        int iStatuteId = GetStatueForCharge(c);
                        aCaseCharge.StatuteID = iStatuteId;
                        aCaseCharge.Save(DateTime.Now);
                    }

                    // One summary docket holds the text of the whole charge collection, under the
                    // free docket type.
                    aCaseDocket = aCase.CaseDockets.CreateNew();
                    aCaseDocket.DocketDate = DateTime.Now.Date;
                    aCaseDocket.DocketCodeID = aGlobal.DocketCodes.GetFreeTypeID();
                    aCaseDocket.DocketText = $"Intake Data: \r\n{item.Charges.ToString()}";
                    aCaseDocket.HideFromWeb = 2;
                    aCaseDocket.Save();

                    FENRIZA.Court.Business.cDocketCode aDocketType = null;
                    var iDocketTypeId = aGlobal.DocketCodes.GetFreeTypeID();

                    foreach (var d in item.Documents)
                    {
                        // The free type ID is reset for each document so that a code found for an
                        // earlier document does not carry over when this one's sheriff code has no
                        // docket code.
                        iDocketTypeId = aGlobal.DocketCodes.GetFreeTypeID();
                        aDocketType = aGlobal.DocketCodes.GetByDocketCode(d.SheriffDocCode);

                        if (aDocketType != null)
                        {
                            iDocketTypeId = aDocketType.DocketCodeID;
                        }

                        aCaseDocket = aCase.CaseDockets.CreateNew();

                        aCaseDocket.DocketCodeID = iDocketTypeId;
                        aCaseDocket.DocketText = d.DocDescription;
                        aCaseDocket.DocketDate = d.LastUpdated.Date;
                        aCaseDocket.DocumentCount = d.NumPages;
                        aCaseDocket.DocketIcon = 3;

                        aCaseDocket.Save();

                        FENRIZA.Court.Business.cDocument aDoc = null;

                        // Page numbers restart at 1 for each document's docket, and every page
                        // shares DocumentSequence 1.
                        int numOfPages = 1;
                        List<byte[]> image = null;
                        try
                        {
                            // If the multi-page TIFF cannot be split, the exception is swallowed,
                            // image stays null and the docket is kept without page documents.
                            image = Tiff.ToSinglePages(d.ImageMultiTiff);
                        }
                        catch { }

                        if (image != null)
                        {
                            foreach (byte[] img in image)
                            {
                                //need to break it out into multiple pages;
                                aDoc = aCaseDocket.get_Documents(0).CreateNew();
                                aDoc.SourceTableID = aCaseDocket.ID;
                                aDoc.SourceTableName = "tblCaseDocket";
                                aDoc.DocumentSequence = 1;
                                aDoc.PageSequence = numOfPages;
                                aDoc.DocumentExtension = "TIF";
                                aDoc.CreateDate = DateTime.Now.Date;
                                aDoc.Save(aDoc.CreateDate);
                                aDoc.SaveImage(img.AsMemoryStream());
                                numOfPages++;
                            }
                        }
                    }

                    // Runs last, after the case and inmate party have IDs to link the booking to.
                    CreateJailBookingRecords(item, aCase.ID, iPartyID);
                }
            }
            return true;
        }

        /// <summary>
        /// Returns the default court type of the first statute matched, searching charges in order
        /// and statutes in collection order. For each statute a code or number match counts only
        /// when its court type is nonzero; otherwise a short or long description match is taken
        /// even when its court type is 0. The first match stops the whole search, so a description
        /// match with court type 0 on the first charge returns 0 without looking at later charges.
        /// </summary>
        private int GetCourtTypeIdByStatute(IntakeJailCharges charges)
        {
            int courtType = 0;
            bool hasStatute = false;

            using (var aGlobal = new FENRIZA.Court.Business.cGlobal())
            {
                aGlobal.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(
                    true,
                    Connection.ConnectionString,
                    true,
                    0);
                aGlobal.Load(Connection.SettingsGroup, false);

                foreach (var c in charges)
                {
                    foreach (var s in aGlobal.Statutes)
                    {
                        if ((string.Equals(s.UserDefinedCode, c.Statute.Trim(), StringComparison.CurrentCultureIgnoreCase)
                            ||
                            string.Equals(s.StatuteNumber, c.Statute.Trim(), StringComparison.CurrentCultureIgnoreCase))
                            &&
                            s.DefaultCourtTypeID != 0)
                        {
                            courtType = s.DefaultCourtTypeID;
                            hasStatute = true;
                            break;
                        }
                        else
                        {
                            // Because both tests run on each statute in turn, an earlier statute
                            // matching by description wins over a later one matching by code.
                            if (!hasStatute
                                && (
                                string.Equals(s.StatuteShortDescription.Trim(), c.StatuteDescription.Trim(), StringComparison.CurrentCultureIgnoreCase) ||
                                string.Equals(s.StatuteLongDescription.Trim(), c.StatuteDescription.Trim(), StringComparison.CurrentCultureIgnoreCase)))
                            {
                                courtType = s.DefaultCourtTypeID;
                                hasStatute = true;
                                break;
                            }
                        }
                    }

                    if (hasStatute)
                    {
                        break;
                    }
                }
            }

            return courtType;
        }

        /// <summary>
        /// Looks up an existing party by trimmed name, birth date, sex and race; when none is found
        /// it creates one with its name, address, an image record for this case and one document
        /// per mug shot. A found party gets none of these added.
        /// </summary>
        private int GetPartyIdForInmate(IntakeJailInmate inmate, IntakeMugShots mugShots, int caseId, int sourceId)
        {
            var inmateId = 0;
            inmateId = BaseBussinessHelper.Execute(_repository, x => x.GetPartyId(
                inmate.NameFirst.Trim(),
                inmate.NameLast.Trim(),
                inmate.NameMiddle.Trim(),
                inmate.DateofBirth.Date,
                inmate.Sex.Trim(),
                inmate.Race.Trim()));

            // Zero and negative results both count as not found.
            if (0 >= inmateId)
            {
                using (var aGlobal = new FENRIZA.Court.Business.cGlobal())
                {
                    aGlobal.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(
                        true,
                        Connection.ConnectionString,
                        true,
                        0);
                    aGlobal.Load(Connection.SettingsGroup, false);

                    using (var p = new FENRIZA.Court.Business.cParty(aGlobal.DataLayer.DataBase, aGlobal))
                    {
                        p.DOB = inmate.DateofBirth.Date;
                        p.Gender = inmate.Sex.Trim();
                        p.Race = inmate.Race.Trim();
                        // The party is first saved with birth date, gender and race only, to
                        // obtain the ID used to reload it below.
                        p.Save();

                        inmateId = p.ID();
                    }

                    // A second party object loads the saved ID so its name and address collections
                    // reflect the stored record.
                    using (var cParty = new FENRIZA.Court.Business.cParty(aGlobal.DataLayer.DataBase, aGlobal))
                    {
                        // load part
                        cParty.ToBaseItem().Load(inmateId);

                        // first add an alias
                        var newAlias = true;
                        // A name counts as known only when last, first, middle and suffix all
                        // match, ignoring case.
                        foreach (FENRIZA.Court.Business.cPartyName pn in cParty.PartyNames)
                        {
                            if (string.Equals(pn.LastOrBusinessName, inmate.NameLast.Trim(), StringComparison.CurrentCultureIgnoreCase)
                                &&
                                string.Equals(pn.FirstName, inmate.NameFirst.Trim(), StringComparison.CurrentCultureIgnoreCase)
                                &&
                                string.Equals(pn.MiddleName, inmate.NameMiddle.Trim(), StringComparison.CurrentCultureIgnoreCase)
                                &&
                                string.Equals(pn.SuffixName, inmate.NameSuffix.Trim(), StringComparison.CurrentCultureIgnoreCase))
                            {
                                newAlias = false;
                            }
                        }

                        if (newAlias)
                        {
                            var p = cParty.PartyNames.CreateNew();
                            p.FirstName = inmate.NameFirst.Trim();
                            p.MiddleName = inmate.NameMiddle.Trim();
                            p.LastOrBusinessName = inmate.NameLast.Trim();
                            p.SuffixName = inmate.NameSuffix.Trim();

                            p.Save();
                        }
                        // Check if Address is new
                        newAlias = true;
                        // The address is added only when no stored address matches in all five
                        // fields, ignoring case.
                        foreach (FENRIZA.Court.Business.cPartyAddress pa in cParty.PartyAddresses)
                        {
                            if (string.Equals(pa.Address1, inmate.Address.Trim(), StringComparison.CurrentCultureIgnoreCase)
                                &&
                                string.Equals(pa.Address2, inmate.Apartment.Trim(), StringComparison.CurrentCultureIgnoreCase)
                                &&
                                string.Equals(pa.City, inmate.City.Trim(), StringComparison.CurrentCultureIgnoreCase)
                                &&
                                string.Equals(pa.State, inmate.State.Trim(), StringComparison.CurrentCultureIgnoreCase)
                                &&
                                string.Equals(pa.Zip, inmate.Zip.Trim(), StringComparison.CurrentCultureIgnoreCase))
                            {
                                newAlias = false;
                            }
                        }

                        if (newAlias)
                        {
                            var pa = cParty.PartyAddresses.CreateNew();
                            pa.Address1 = inmate.Address.Trim();
                            pa.Address2 = inmate.Apartment.Trim();
                            pa.City = inmate.City.Trim();
                            pa.State = inmate.State.Trim();
                            pa.Zip = inmate.Zip.Trim();

                            pa.Save();
                        }
                        // Create an Image Record to link document to
                        var pImage = cParty.PartyImages.CreateNew();
                        // The image record links the party to this case; every mug shot document
                        // below points at it through SourceTableID.
                        pImage.PartyID = cParty.ID();
                        pImage.CaseID = caseId;
                        pImage.Save();

                        // now create new document records for each image.

                        IntakeMugShot aMugShot = null;

                        // Each mug shot keeps its own Sequence as the page number, and only its
                        // thumbnail bytes are stored.
                        for (int x = 0; x <= mugShots.Count - 1; x++)
                        {
                            aMugShot = mugShots[x];
                            using (var aDocument = new FENRIZA.Court.Business.cDocument(aGlobal.DataLayer.DataBase, aGlobal))
                            {
                                aDocument.SourceTableName = "tblPartyImage";
                                aDocument.SourceTableID = pImage.ID;
                                aDocument.PageSequence = aMugShot.Sequence;
                                aDocument.DocumentSequence = 1;
                                aDocument.DocumentExtension = "MEDIA.JPG";
                                aDocument.Save(DateTime.Now);

                                aDocument.SaveImage(aMugShot.ImagesThumb.AsMemoryStream());
                            }
                        }
                    }
                }
            }

            return inmateId;
        }

        /// <summary>
        /// Returns the ID of the first statute, in collection order, whose code or number matches
        /// the charge's statute, or whose short or long description matches its description,
        /// ignoring case; unlike GetCourtTypeIdByStatute it does not check the court type. Returns
        /// 0 when no statute matches.
        /// </summary>
        private int GetStatueForCharge(IntakeJailCharge charge)
        {
            var statuteId = 0;
            using (var aGlobal = new FENRIZA.Court.Business.cGlobal())
            {
                aGlobal.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(
                    true,
                    Connection.ConnectionString,
                    true,
                    0);
                aGlobal.Load(Connection.SettingsGroup, false);

                foreach (var s in aGlobal.Statutes)
                {
                    // The code and number are compared to the trimmed statute, but without
                    // trimming the stored values, whereas both descriptions are trimmed on each
                    // side.
                    if (string.Equals(s.UserDefinedCode, charge.Statute.Trim(), StringComparison.CurrentCultureIgnoreCase)
                        ||
                        string.Equals(s.StatuteNumber, charge.Statute.Trim(), StringComparison.CurrentCultureIgnoreCase))
                    {
                        statuteId = s.ID;
                        break;
                    }

                    if (string.Equals(s.StatuteShortDescription.Trim(), charge.StatuteDescription.Trim(), StringComparison.CurrentCultureIgnoreCase)
                        ||
                        string.Equals(s.StatuteLongDescription.Trim(), charge.StatuteDescription.Trim(), StringComparison.CurrentCultureIgnoreCase))
                    {
                        statuteId = s.ID;
                        break;
                    }
                }
            }

            return statuteId;
        }

        #endregion Private Functions
    }
}
