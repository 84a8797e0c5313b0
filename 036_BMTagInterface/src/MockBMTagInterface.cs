/*
 * Provides a canned implementation of the tag lookup: one fixed tag number yields a single
 * hard-coded party with a mock photo and fixed contact, physical and license details, while every
 * other input yields null.
 */
using SydeRen;
using BMTagInterface.Mock.MockTagPhotos;
using System;
using System.Collections.Generic;

namespace BMTagInterface
{
    public class MockBMTagInterface : IBMTagInterface
    {
        public List<PartyDTO> GetPartiesByTag(string tagNumber, string tagState)
        {
            var parties = new List<PartyDTO>();
            var party = new PartyDTO();
            // A null tag number is treated as empty and surrounding whitespace is ignored, so "
            // 123 " matches but "1234" does not.
            if ((tagNumber ?? "").Trim() == "123")
            {
                party.FirstName = "Davros";
                party.LastName = "Skaro";
                party.PhotoImage = MockPhotos._1;
            }
            else
            {
                // Unmatched tags return null rather than an empty list, so callers must check for
                // null before iterating.
                return null;
            }

            party.Address1 = "456 Pear Ave";
            party.Address2 = "Suite #778";
            party.AddressType = "Home";
            party.City = "Sanford";
            party.State = "FL";
            party.Zip = "32771";
            party.Country = "USA";
            party.Email = "sample.user@mail.example";
            party.Phone = "407-555-2233";
            party.PhoneType = "Home";
            party.Race = "White";
            party.Gender = "Female";
            party.Height = "5\'0";
            party.Weight = "125";
            party.HairColor = "Blonde";
            party.EyeColor = "Brown";
            party.DOB = new DateTime(2000, 4, 5);
            party.DriversLicenseClass = "C";
            party.DriversLicenseExpirationYear = 2015;
            party.DriversLicenseNumber = "1234567";
            party.DriversLicenseState = "AL";
            party.SSN = "456-90-1234";
            party.HomePhone = "111-222-3333";
            party.WorkPhone = "444=555=6666";
            party.CellPhone = "777-888-9999";
            // Only reached on a match, so the returned list always holds exactly one party.
            parties.Add(party);
            return parties;
        }
    }
}
