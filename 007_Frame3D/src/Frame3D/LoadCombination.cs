using System;
using System.Collections.Generic;

namespace Frame3D
{
    //!
    //! Class representing a load combination
    //!
    [Serializable]
    public class LoadCombination
    {
        public string name;
        public ComboType Type;
        public List<LoadCombinationItem> Items = new List<LoadCombinationItem>();

        //!
        //! Constructor
        //! 
        //! 
        //! @param _Name        Name of the load combination
        //! @param _Type        Type of the combination
        public LoadCombination(string _name, ComboType _type)
        {
            name = _name;
            Type = _type;
        }

        //!
        //! Returns the load cases with factors that are included in 
        //! the current load combination  
        //!
        //! @return List<LoadCaseWithFactor>
        public List<LoadCaseWithFactor> LoadCasesWithFactor
        {
            get
            {
                // Flattens nested combinations into one list; the factor of a nested combination
                // is applied to each of its cases.
                var loadCasesAll = new List<LoadCaseWithFactor>();
                foreach (var item in Items)
                {
                    if (item.type == LoadCombinationItem_Type.LoadCombo)
                    {
                        var lcomboitem = (LoadCombinationWithFactor)item;
                        foreach (var lf in lcomboitem.LoadCombination.LoadCasesWithFactor)
                        {
                            loadCasesAll.Add(new LoadCaseWithFactor(lf.LoadCaseName, lf.Factor * lcomboitem.Factor) { maxStep = lf.maxStep });
                        }
                        continue;
                    }
                    
                    // Any item that is not a LoadCombo is taken as a LoadCaseWithFactor; another
                    // subtype would fail this cast.
                    var lcaseitem = (LoadCaseWithFactor)item;
                    loadCasesAll.Add(lcaseitem);
                }

                return loadCasesAll;
            }
        }

        //!
        //! Returns the current load combination together with the load combinations
        //! that are included in it
        //! 
        //! @return List<LoadCombination>
        public List<LoadCombination> LoadCombinations
        {
            get
            {
                // Lists this combination first, then every nested one depth-first; a combination
                // reached twice appears twice, and a cycle would recurse without end.
                var loadCombos = new List<LoadCombination>();

                loadCombos.Add(this);

                foreach (var item in Items)
                {
                    if (item.type == LoadCombinationItem_Type.LoadCombo)
                    {
                        var lcomboitem = (LoadCombinationWithFactor)item;
                        loadCombos.AddRange(lcomboitem.LoadCombination.LoadCombinations);
                    }
                }

                return loadCombos;
            }
        }
    }

    [Serializable]
    public abstract class LoadCombinationItem
    {
        public LoadCombinationItem_Type type;
    }

    [Serializable]
    public class LoadCaseWithFactor : LoadCombinationItem
    {
        public string LoadCaseName;
        public double Factor;
        /// <summary>
        /// One-based step number passed on when reading results for this case.
        /// </summary>
        public int maxStep = 1;

        /// @fn  LoadCaseWithFactor(string _LoadCaseName, double _Factor)
        ///
        /// @brief  Class for storing load case names along with factors 
        ///
        /// @param  LoadCaseName    Name of the load case
        /// @param  Factor          Factor of the load case
        public LoadCaseWithFactor(string _LoadCaseName, double _Factor)
        {
            LoadCaseName = _LoadCaseName;
            Factor = _Factor;
            type = LoadCombinationItem_Type.LoadCase;
        }
    }

    [Serializable]
    public class LoadCombinationWithFactor : LoadCombinationItem
    {
        public LoadCombination LoadCombination;
        public double Factor;

        /// @fn  LoadCombinationWithFactor(LoadCombination _LoadCombination, double _Factor)
        ///
        /// @brief  Class for storing load combinations along with factors 
        ///
        /// @param  LoadCombination    The load combination
        /// @param  Factor             Factor of the load combination
        public LoadCombinationWithFactor(LoadCombination _LoadCombination, double _Factor)
        {
            LoadCombination = _LoadCombination;
            Factor = _Factor;
            type = LoadCombinationItem_Type.LoadCombo;
        }
    }
}
