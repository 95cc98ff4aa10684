/*
 * Load-case records keyed by name. One record is the model-wide case with its analysis type and
 * modal combination settings; the others hold loads on frame super elements, cable super elements,
 * nodes and floor diaphragms. Equality is decided by name only. Each element-level record also
 * counts as equal to a LoadCaseForModel with the same name, but the reverse call returns false,
 * because LoadCaseForModel accepts only its own type.
 */
using System;


namespace Frame3D
{
	/// <summary>
	/// One model load case. The constructor sets only name and Type; zeta and T stay at 0 and
	/// ModalCombinationType at its default.
	/// </summary>
	[Serializable()]	
	class LoadCaseForModel
	{
		public string name;
		internal LoadType Type;
		internal ModeComboType ModalCombinationType;
		internal double zeta;
        internal double T;

        public LoadCaseForModel(string _name, LoadType type)
		{
			name = _name;
			Type = type;
		}

        /// <summary>
        /// Matches only another LoadCaseForModel whose name is equal under string ==, which is
        /// ordinal and case-sensitive; two null names also match.
        /// </summary>
        public override bool Equals(object obj)
        {
            if (obj == null)
            {
                return false;
            }

            if (this.GetType() != obj.GetType())
            {
                return false;
            }

            if (((LoadCaseForModel)obj).name == this.name)
            {
                return true;
            }

            return false;
        }
    }

	/// <summary>
	/// Frame load case that always carries one point-load object and one uniform-load object,
	/// created with the record, so their fields can be set without a null check.
	/// </summary>
	[Serializable()]
	public class LinearLoadCaseForSuperFrameElement
	{
		public string name;
		public LoadCaseType Type;
		public FrameSuperElementPointLoad PointLoad = new FrameSuperElementPointLoad();
		public FrameSuperElementUniformLoad UniformLoad = new FrameSuperElementUniformLoad();

        public LinearLoadCaseForSuperFrameElement(string _name, LoadCaseType _type)
		{
			name = _name;
			Type = _type;
		}

        public override bool Equals(object obj)
        {
            if (obj == null)
            {
                return false;
            }

            // The same type compares names, and a LoadCaseForModel is compared by name too. Any
            // other type returns false, including subclasses of either, because both tests require
            // the exact type.
            if (this.GetType() == obj.GetType())
            {
                if (((LinearLoadCaseForSuperFrameElement)obj).name == this.name)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else if (obj.GetType() == typeof(LoadCaseForModel))
            {
                if (((LoadCaseForModel)obj).name == this.name)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
           

            return false;
        }
    }

    /// <summary>
    /// Cable counterpart holding only a uniform load; matching follows the same name rules as the
    /// frame record.
    /// </summary>
    [Serializable()]
    public class LoadCaseForSuperCableElement
    {
        public string name;
        public LoadCaseType Type;
        public CableElementUniformLoad UniformLoad = new CableElementUniformLoad();

        public LoadCaseForSuperCableElement(string _name, LoadCaseType _type)
        {
            name = _name;
            Type = _type;
        }

        public override bool Equals(object obj)
        {
            if (obj == null)
            {
                return false;
            }

            if (this.GetType() == obj.GetType())
            {
                if (((LoadCaseForSuperCableElement)obj).name == this.name)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else if (obj.GetType() == typeof(LoadCaseForModel))
            {
                if (((LoadCaseForModel)obj).name == this.name)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }


            return false;
        }
    }

    /// <summary>
    /// Nodal forces and moments in the three global directions; all six start at 0.
    /// </summary>
    [Serializable()]	
	public class LinearLoadCaseForSuperNode
	{
		public string name;
		public LoadCaseType Type;
		public double Px, Py, Pz, Mx, My, Mz;

        public LinearLoadCaseForSuperNode(string _name, LoadCaseType _type)
		{
			name = _name;
			Type = _type;
		}

        public override bool Equals(object obj)
        {
            if (obj == null)
            {
                return false;
            }

            if (this.GetType() == obj.GetType())
            {
                if (((LinearLoadCaseForSuperNode)obj).name == this.name)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else if (obj.GetType() == typeof(LoadCaseForModel))
            {
                if (((LoadCaseForModel)obj).name == this.name)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }


            return false;
        }
    }

    /// <summary>
    /// Diaphragm loads; the fields start at 0, and equality follows the same name rules.
    /// </summary>
    [Serializable()]
    public class LinearLoadCaseForFloorDiaphragm
    {
        public string name;
        public LoadCaseType Type;
        public double Px, Py, Mz, pz;
        
        public LinearLoadCaseForFloorDiaphragm(string _name, LoadCaseType _type)
        {
            name = _name;
            Type = _type;
        }

        public override bool Equals(object obj)
        {
            if (obj == null)
            {
                return false;
            }

            if (this.GetType() == obj.GetType())
            {
                if (((LinearLoadCaseForFloorDiaphragm)obj).name == this.name)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else if (obj.GetType() == typeof(LoadCaseForModel))
            {
                if (((LoadCaseForModel)obj).name == this.name)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }


            return false;
        }
    }
}
