namespace FENRIZA.Utilities.eFile
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Niem.NiemCore.v20;

    /// <summary>
    /// The other half of Static: turns one ECF participant (submitter, respondent party or case
    /// participant) into the internal Person. Used by Static.cs; it uses the
    /// person helpers there (driver license, phone "type|number", language) and the NIEM types'
    /// own ToSimpleType readers.
    /// </summary>
    public partial class Static
    {
        /// <summary>
        /// Returns null when the entity is null or represents neither a person nor an
        /// organization (for example a bare reference).
        /// </summary>
        private static Person GetPerson(EntityType entity)
        {
            if (entity == null)
            {
                return null;
            }

            var ecfPerson = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
            var niemPerson = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
            var organization = entity.EntityRepresentation as Niem.NiemCore.v20.OrganizationType;

            if (niemPerson != null)
            {
                return GetPerson(niemPerson, ecfPerson);
            }

            if (organization != null)
            {
                return GetOrganization(organization);
            }

            return null;
        }

        private static Person GetPerson(Niem.NiemCore.v20.PersonType niemPerson, Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType ecfPerson)
        {
            niemPerson.ToSimpleType(out var id, out var prefix, out var givenName, out var middleName, out var surName, out var suffix, out var fullName, out var firstOtherId);

            var person = new Person
            {
                Id = id,
                Prefix = prefix,
                GivenName = givenName,
                MiddleName = middleName,
                SurName = surName,
                Suffix = suffix,
                FullName = fullName,
                MaidenName = niemPerson.PersonName?.FirstOrDefault()?.PersonMaidenName?.FirstOrDefault()?.Value,
                DateOfBirth = niemPerson.PersonBirthDate?.FirstOrDefault()?.DateValue,
                TaxIdentification = niemPerson.PersonTaxIdentification?.FirstOrDefault()?.IdentificationID?.FirstOrDefault()?.Value,
                // The state identification is the FDLE (state ID) number.
                FDLE = niemPerson.PersonStateIdentification?.FirstOrDefault()?.IdentificationID?.FirstOrDefault()?.Value,
                Height = niemPerson.PersonHeightMeasure?.FirstOrDefault()?.MeasureValues?.FirstOrDefault()?.Value,
                Weight = niemPerson.PersonWeightMeasure?.FirstOrDefault()?.MeasureValues?.FirstOrDefault()?.Value,
                Gender = niemPerson.PersonSexCode?.FirstOrDefault()?.Value.ToString(),
                Race = CodeText(niemPerson.PersonRace?.FirstOrDefault()),
                Ethnicity = CodeText(niemPerson.PersonEthnicity?.FirstOrDefault()),
                EyeColor = niemPerson.PersonEyeColor?.FirstOrDefault()?.Value.ToString(),
                HairColor = niemPerson.PersonHairColor?.FirstOrDefault()?.Value.ToString(),
                LanguageCode = GetPersonLangaugeCode(niemPerson),
                DriversLicenseNumber = GetDriverLicenseNumberFromPerson(ecfPerson),
                DriverLicenseState = GetDriverLicenseStateFromPerson(ecfPerson),
                DriverLicenseExpirationYear = GetDriverLicenseExpirationYearFromPerson(ecfPerson),
                DriverLicenseClass = GetDriverLicenseClassFromPerson(ecfPerson),
            };

            // Other identifications are told apart by their category, compared lower-cased:
            // the e-portal user ("JALTAVO"), badge, FBI, DOC, inmate and party code numbers, and
            // the officer flag.
            var otherIds = GetDictionaryFromIdentificationList(niemPerson.PersonOtherIdentification) ?? new Dictionary<string, string>();
            person.ePortalId = ValueOf(otherIds, "jaltavo");
            person.BadgeNumber = ValueOf(otherIds, "badgenumber");
            person.FBI = ValueOf(otherIds, "fbi");
            person.DOC = ValueOf(otherIds, "doc");
            person.Inmate = ValueOf(otherIds, "inmate");
            person.PartyCode = ValueOf(otherIds, "partycode");
            // Callers compare IsOfficer with "yes", so a person without the flag reads "no".
            person.IsOfficer = ValueOf(otherIds, "isofficer") ?? "no";

            var contact = ecfPerson?.PersonAugmentation?.ContactInformation?.FirstOrDefault();
            if (contact != null)
            {
                contact.ToSimpleType(out var address1, out var address2, out var city, out var state, out var zipCode, out var fullAddress, out var phoneNumber, out var extension, out var emailAddress);
                person.Address1 = address1;
                person.Address2 = address2;
                person.City = city;
                person.State = state;
                person.ZipCode = zipCode;
                person.FullAddress = fullAddress;
                person.Extension = extension;
                person.EmailAddress = emailAddress;
                person.Country = GetCountry(contact);

                var phone = GetPhoneTypeAndNumber(phoneNumber);
                person.PhoneType = phone.Item1;
                person.PhoneNumber = phone.Item2;
            }

            return person;
        }

        /// <summary>
        /// An organization (an agency filing, for example) becomes a business Person: its e-portal
        /// unit is the UnitId that marks it as a business.
        /// </summary>
        private static Person GetOrganization(Niem.NiemCore.v20.OrganizationType organization)
        {
            organization.ToSimpleType(out var id, out var eportalOrganizationId, out var name, out var eportalUnitId, out var unitName, null, null,
                out var address1, out var address2, out var city, out var state, out var zipCode, out var fullAddress,
                out var phoneNumber, out var extension, out var emailAddress);

            var phone = GetPhoneTypeAndNumber(phoneNumber);
            return new Person
            {
                Id = id,
                ePortalId = eportalOrganizationId,
                SurName = name,
                FullName = name,
                UnitId = eportalUnitId,
                UnitName = unitName,
                Address1 = address1,
                Address2 = address2,
                City = city,
                State = state,
                ZipCode = zipCode,
                FullAddress = fullAddress,
                PhoneType = phone.Item1,
                PhoneNumber = phone.Item2,
                Extension = extension,
                EmailAddress = emailAddress,
                TaxIdentification = organization.OrganizationTaxIdentification?.FirstOrDefault()?.IdentificationID?.FirstOrDefault()?.Value,
                IsOfficer = "no",
            };
        }

        private static string ValueOf(Dictionary<string, string> values, string key)
        {
            return values.TryGetValue(key, out var value) ? value : null;
        }

        /// <summary>
        /// Race and ethnicity come either as text or as an FBI code.
        /// </summary>
        private static string CodeText(object code)
        {
            switch (code)
            {
                case Niem.Proxy.xsd.v20.String text:
                    return text.Value;
                case Niem.fbi.v20.RACCodeType race:
                    return race.Value.ToString();
                case Niem.fbi.v20.EthnicityCodeType ethnicity:
                    return ethnicity.Value.ToString();
                default:
                    return code?.ToString();
            }
        }

        /// <summary>
        /// The country of the first structured address of the contact, as text or code.
        /// </summary>
        private static string GetCountry(ContactInformationType contact)
        {
            var address = contact.ContactMeans?.OfType<AddressType>().FirstOrDefault();
            var structured = address?.AddressRepresentations?.OfType<StructuredAddressType>().FirstOrDefault();
            var country = structured?.LocationCountry?.FirstOrDefault();
            return country is Niem.Proxy.xsd.v20.String text ? text.Value : country?.ToString();
        }
    }
}
